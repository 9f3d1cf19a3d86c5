''' <summary>
''' Read-only; versions are strings, so text comparison orders "10" before "9".
''' </summary>
Public Interface IFileVerInfo

    ReadOnly Property ControllerType As String

    'Major version of the controller software
    ReadOnly Property MajorVersion As String

    'Minor version
    ReadOnly Property MinorVersion As String

    'Combination of major and minor version
    ReadOnly Property Version As String

    ReadOnly Property Title As String

    ReadOnly Property Comment As String

    'Path of the file
    ReadOnly Property Path As String

    ReadOnly Property CompatibilityIdent As String
End Interface
