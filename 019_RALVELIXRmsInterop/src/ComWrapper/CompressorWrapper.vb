Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Text

Namespace ComWrapper

  ''' <summary>
  ''' The string compression that RmsMethods.Compress and Decompress reach by ProgID: UTF-8 text
  ''' compressed with GZip and carried as Base64 text, so that it fits in a text field.
  ''' </summary>
  <ProgId("RALVELIX.RmsInterop.ComWrapper.CompressorWrapper")> _
  Public Class CompressorWrapper

    ''' <summary>
    ''' Any string goes in, Nothing included, and the result is always Base64 text.
    ''' </summary>
    Public Function Compress(ByVal input As String) As String
      Using buffer As New MemoryStream()
        ' The GZipStream has to be disposed before buffer.ToArray runs, because disposing it
        ' flushes the last compressed block and the GZip footer. ToArray still works on the
        ' MemoryStream after the GZipStream has closed it.
        Using zip As New GZipStream(buffer, CompressionMode.Compress)
          ' Nothing is compressed as empty text instead of failing, so Compress(Nothing) and
          ' Compress("") give the same output.
          Dim bytes() As Byte = Encoding.UTF8.GetBytes(If(input, String.Empty))
          zip.Write(bytes, 0, bytes.Length)
        End Using
        Return Convert.ToBase64String(buffer.ToArray())
      End Using
    End Function

    ''' <summary>
    ''' Undoes Compress step by step in reverse order: Base64 decode, GZip decompress, then UTF-8
    ''' decode.
    ''' </summary>
    Public Function Uncompress(ByVal input As String) As String
      Try
        Using buffer As New MemoryStream(Convert.FromBase64String(If(input, String.Empty)))
          Using zip As New GZipStream(buffer, CompressionMode.Decompress)
            Using reader As New StreamReader(zip, Encoding.UTF8)
              Return reader.ReadToEnd()
            End Using
          End Using
        End Using
      Catch ex As FormatException
        ' Bad Base64 text, data that is not valid GZip, and stream read errors all come back as
        ' one ComWrapperException that holds the original as its inner exception.
        Throw New ComWrapperException(My.Resources.CompressedDataIsInvalidMessage, ex)
      Catch ex As InvalidDataException
        Throw New ComWrapperException(My.Resources.CompressedDataIsInvalidMessage, ex)
      Catch ex As IOException
        Throw New ComWrapperException(My.Resources.CompressedDataIsInvalidMessage, ex)
      End Try
    End Function

  End Class

End Namespace
