''' <summary>
''' The block at the start of a settings data file: a little-endian Int32 size, then that many
''' bytes of header.
''' </summary>
Public Class DataBlock

	Private m_data() As Byte = Nothing

	''' <summary>
	''' ストリームの現在位置からブロックを読み込む。データが不足する場合は例外とする。
	''' </summary>
	Public Sub New(ByVal stream As IO.Stream)

		Dim reader As New IO.BinaryReader(stream)
		Dim size As Integer = reader.ReadInt32()
		m_data = reader.ReadBytes(size)

		If m_data.Length < size Then
			Throw New IO.EndOfStreamException
		End If

	End Sub

	Public ReadOnly Property Data() As Byte()
		Get
			Return m_data
		End Get
	End Property

	Public ReadOnly Property HeaderSize() As Integer
		Get
			Return m_data.Length
		End Get
	End Property

End Class
