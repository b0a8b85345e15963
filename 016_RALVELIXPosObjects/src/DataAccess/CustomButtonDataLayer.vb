Imports RALVELIX.Common
Imports RALVELIX.Data
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.Text

Namespace DataAccess
    ''' <summary>
    ''' Inserts custom buttons. A button whose command text already exists is never inserted a
    ''' second time.
    ''' </summary>
    Public Class CustomButtonDataLayer
        Inherits SqlDataLayerBase

        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

        Private Function CheckForButton(ByVal commandText As String) As Boolean
            ' The lookup joins the current transaction so that it sees the same state that the
            ' insert will write into.
            Using command As IDbCommand = Connection.CreateCommand()
                command.CommandText = "SELECT ID FROM CustomButtons WHERE Command = @Command"
                command.Transaction = Transaction
                AddParameter(command, commandText, "@Command")

                ' Only whether a row exists matters, so reading a single row is enough.
                Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                    Return reader.Read()
                End Using
            End Using
        End Function

        Public Sub CreateButton( _
            ByVal style As CustomButtonStyle, _
            ByVal command As String, _
            ByVal caption As String _
        )
            CreateButton(style, command, caption, String.Empty)
        End Sub

        Public Sub CreateButton( _
            ByVal style As CustomButtonStyle, _
            ByVal command As String, _
            ByVal caption As String, _
            ByVal description As String _
        )
            CreateButton(style, command, caption, description, Nothing)
        End Sub

        Public Sub CreateButton( _
            ByVal style As CustomButtonStyle, _
            ByVal command As String, _
            ByVal caption As String, _
            ByVal description As String, _
            ByVal picture As Image _
        )
            CreateButton(style, command, caption, description, picture, -1)
        End Sub

        ''' <summary>
        ''' Rules: commandText must be 1 to 255 characters and caption 1 to 50. Description is
        ''' optional, up to 50, and is stored as an empty string when null. A colorMask below zero
        ''' means no mask.
        ''' </summary>
        Public Sub CreateButton( _
            ByVal style As CustomButtonStyle, _
            ByVal commandText As String, _
            ByVal caption As String, _
            ByVal description As String, _
            ByVal picture As Image, _
            ByVal colorMask As Integer _
        )
            If String.IsNullOrEmpty(commandText) Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("commandText")
            End If
            If commandText.Length > 255 Then
                ExceptionHelper.ThrowStringMustBeXCharactersOrLessArgumentException("commandText", 255)
            End If
            If String.IsNullOrEmpty(caption) Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("caption")
            End If
            If caption.Length > 50 Then
                ExceptionHelper.ThrowStringMustBeXCharactersOrLessArgumentException("caption", 50)
            End If
            If description IsNot Nothing AndAlso description.Length > 50 Then
                ExceptionHelper.ThrowStringMustBeXCharactersOrLessArgumentException("description", 50)
            End If
            If description Is Nothing Then
                description = String.Empty
            End If

            ' A null picture leaves bytes as Nothing, so InsertButton writes no picture columns.
            Dim bytes As Byte() = Nothing

            If picture IsNot Nothing Then
                bytes = GetPictureAsBytes(picture)
            End If

            ' Only a connection this method opened itself is closed again, so a caller's open
            ' connection stays open.
            Dim isOpen As Boolean = ConnectionOpen

            If Not isOpen Then
                Connection.Open()
            End If

            Try
                BeginTransaction()

                ' The existence check, the number lookup and the insert all run in one
                ' transaction. The button number is therefore read and used within the same unit
                ' of work.
                Try
                    Dim exists As Boolean = CheckForButton(commandText)

                    ' A duplicate command is skipped without raising an error, and the transaction
                    ' still commits. The existing row's caption, style and picture are not
                    ' changed.
                    If Not exists Then
                        Dim number As Integer = GetAutoButtonNumber()

                        InsertButton(style, number, commandText, caption, description, bytes, colorMask)
                    End If

                    CommitTransaction()

                Finally
                    ' This runs on both success and failure, so the transaction is cleared even
                    ' when a step throws.
                    ClearTransaction()
                End Try
            Finally
                If isOpen = False Then
                    Connection.Close()
                End If
            End Try
        End Sub

        Private Function GetAutoButtonNumber() As Integer
            Using command As IDbCommand = Connection.CreateCommand()
                ' ISNULL makes an empty table give 0, so a row is always returned. Example: if the
                ' highest Number is 7, this returns 8. Gaps below the maximum are never reused.
                command.CommandText = "SELECT ISNULL(MAX(Number) + 1, 0) AS Number FROM CustomButtons"
                command.Transaction = Transaction

                Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                    If reader.Read() Then
                        Return CType(reader("Number"), Integer)
                    Else
                        Return Nothing
                    End If
                End Using
            End Using
        End Function

        Private Shared Function GetPictureAsBytes(ByVal picture As Image) As Byte()
            ' Saving in the image's RawFormat keeps the encoding the image was loaded with, rather
            ' than converting it. An in-memory bitmap has no encoder and is saved as a BMP.
            Dim format As Imaging.ImageFormat = picture.RawFormat
            If format.Equals(Imaging.ImageFormat.MemoryBmp) Then format = Imaging.ImageFormat.Bmp

            Using stream As New MemoryStream()
                picture.Save(stream, format)

                Return stream.ToArray()
            End Using
        End Function

        Private Sub InsertButton( _
            ByVal style As CustomButtonStyle, _
            ByVal number As Integer, _
            ByVal commandText As String, _
            ByVal caption As String, _
            ByVal description As String, _
            ByVal picture As Byte(), _
            ByVal colorMask As Integer _
        )
            If caption Is Nothing Then
                caption = String.Empty
            End If
            If description Is Nothing Then
                description = String.Empty
            End If

            Dim hasPicture As Boolean = If((picture IsNot Nothing AndAlso picture.Length > 0), 1, 0)
            ' Zero counts as a valid mask colour. Only negative values, such as the -1 default,
            ' mean no mask.
            Dim hasMask As Boolean = colorMask >= 0

            Dim query As New StringBuilder()
            query.Append("INSERT INTO CustomButtons (Number, Caption, Command, Description, Style")
            ' Mask columns are only added together with a picture, so a mask given without a
            ' picture is dropped. The same nesting is repeated for the parameters below, and it
            ' must stay matched to the column list.
            If hasPicture Then
                query.Append(", Picture")
                If hasMask Then
                    query.Append(", MaskColor, UseMask")
                End If
            End If
            query.Append(") VALUES (@Number, @Caption, @Command, @Description, @Style")
            If hasPicture Then
                query.Append(", @Picture")
                If hasMask Then
                    query.Append(", @Mask, @UseMask")
                End If
            End If
            query.Append(")")

            Using command As IDbCommand = Connection.CreateCommand()
                command.CommandText = query.ToString()
                AddParameter(command, number, "@Number")
                AddParameter(command, caption, "@Caption")
                AddParameter(command, commandText, "@Command")
                AddParameter(command, description, "@Description")
                AddParameter(command, style, "@Style")
                If hasPicture Then
                    AddParameter(command, picture, "@Picture")
                    If hasMask Then
                        AddParameter(command, colorMask, "@Mask")
                        AddParameter(command, True, "@UseMask")
                    End If
                End If
                command.Transaction = Transaction
                command.ExecuteNonQuery()
            End Using
        End Sub
    End Class
End Namespace
