Imports System.IO
Imports System.Linq
Imports System.Drawing
Imports System.Drawing.Imaging
Imports RALVELIX.Common
Imports RALVELIX.Pos
Imports RALVELIX.Pos.Rms


''' <summary>
''' This class only holds shared members. The private constructor below stops instances from
''' being created.
''' </summary>
Public NotInheritable Class CustomPosButtonManager

    Private Sub New()
        ' do nothing here
    End Sub

#Region " CreateButton "
    ''' <summary>
    ''' Creates a custom button using the primary connection.
    ''' </summary>
    ''' <param name="style">The sql business script to run.</param>
    ''' <param name="command">The text to be inserted inside the grid when the button is clicked.</param>
    ''' <param name="caption">The text to be displayed on the button face.</param>
    Public Shared Sub CreateButton(
        ByVal style As CustomButtonStyle,
        ByVal command As String,
        ByVal caption As String)
        ' The overloads chain down, filling in defaults on the way: empty description, no
        ' picture, no mask, then the primary connection.
        CreateButton(
            style,
            command,
            caption,
            String.Empty)
    End Sub

    ''' <summary>
    ''' Creates a custom button using the primary connection.
    ''' </summary>
    ''' <param name="style">The sql business script to run.</param>
    ''' <param name="command">The text to be inserted inside the grid when the button is clicked.</param>
    ''' <param name="caption">The text to be displayed on the button face.</param>
    ''' <param name="description">The descriptive text shown when the cursor hovers over the button.</param>
    Public Shared Sub CreateButton(
        ByVal style As CustomButtonStyle,
        ByVal command As String,
        ByVal caption As String,
        ByVal description As String)
        CreateButton(
            style,
            command,
            caption,
            description,
            Nothing)
    End Sub

    ''' <summary>
    ''' Creates a custom button using the primary connection.
    ''' </summary>
    ''' <param name="style">The sql business script to run.</param>
    ''' <param name="command">The text to be inserted inside the grid when the button is clicked.</param>
    ''' <param name="caption">The text to be displayed on the button face.</param>
    ''' <param name="description">The descriptive text shown when the cursor hovers over the button.</param>
    ''' <param name="picture">The background image on the face of the button.</param>
    Public Shared Sub CreateButton(
        ByVal style As CustomButtonStyle,
        ByVal command As String,
        ByVal caption As String,
        ByVal description As String,
        ByVal picture As Image)
        CreateButton(
            style,
            command,
            caption,
            description,
            picture,
            Nothing)
    End Sub

    ''' <summary>
    ''' Creates a custom button using the primary connection.
    ''' </summary>
    ''' <param name="style">The sql business script to run.</param>
    ''' <param name="commandText">The text to be inserted inside the grid when the button is clicked.</param>
    ''' <param name="caption">The text to be displayed on the button face.</param>
    ''' <param name="description">The descriptive text shown when the cursor hovers over the button.</param>
    ''' <param name="picture">The background image on the face of the button.</param>
    ''' <param name="colorMask">The color of the background to make invisible.</param>
    Public Shared Sub CreateButton(
        ByVal style As CustomButtonStyle,
        ByVal commandText As String,
        ByVal caption As String,
        ByVal description As String,
        ByVal picture As Image,
        ByVal colorMask As Integer?)
        ' The primary connection is read at call time, not when the class loads.
        CreateButton(
            style,
            commandText,
            caption,
            description,
            picture,
            colorMask,
            ConnectionManager.PrimaryConnection)
    End Sub

    ''' <summary>
    ''' Creates a custom button using the given connection.
    ''' </summary>
    ''' <param name="style">The sql business script to run.</param>
    ''' <param name="commandText">The text to be inserted inside the grid when the button is clicked.</param>
    ''' <param name="caption">The text to be displayed on the button face.</param>
    ''' <param name="description">The descriptive text shown when the cursor hovers over the button.</param>
    ''' <param name="picture">The background image on the face of the button.</param>
    ''' <param name="colorMask">The color of the background to make invisible.</param>
    ''' <param name="databaseConnection">The database connection to use.</param>
    Public Shared Sub CreateButton(
        ByVal style As CustomButtonStyle,
        ByVal commandText As String,
        ByVal caption As String,
        ByVal description As String,
        ByVal picture As Image,
        ByVal colorMask As Integer?,
        ByVal databaseConnection As DatabaseConnection)

        ' validate required arguments
        If commandText.IsNullOrEmpty Then
            ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("commandText")
        End If
        ' This check reads Length, so it relies on the check above having thrown for a null
        ' value. The limits are 255 characters for the command and 50 for the caption and
        ' description.
        If commandText.Length > 255 Then
            ExceptionHelper.ThrowStringMustBeXCharactersOrLessArgumentException(
                "commandText", 255)
        End If
        If String.IsNullOrEmpty(caption) Then
            ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("caption")
        End If
        If caption.Length > 50 Then
            ExceptionHelper.ThrowStringMustBeXCharactersOrLessArgumentException(
                "caption", 50)
        End If
        ' Description is optional. Only its length is checked, and a null value is turned into
        ' an empty string below.
        If description IsNot Nothing AndAlso description.Length > 50 Then
            ExceptionHelper.ThrowStringMustBeXCharactersOrLessArgumentException(
                "description", 50)
        End If

        ' ensure description is not null
        If description Is Nothing Then
            description = String.Empty
        End If

        ' A mask of 0 passes this check, but UseMask is then set to False below.
        If colorMask IsNot Nothing AndAlso colorMask.Value < 0 Then
            ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("colorMask")
        End If
        If databaseConnection Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("databaseConnection", GetType(DatabaseConnection))
        End If

        ' get picture as bytes
        Dim pictureAsBytes() As Byte = Nothing
        ' An image that cannot be encoded fails here, before any database work starts.
        If picture IsNot Nothing Then
            pictureAsBytes = GetPictureAsBytes(picture)
        End If

        ' do meat of method
        Using rmsDataContext As New RmsDataContext(databaseConnection.CreateDbConnection)

            ' determine if button with this command already exists
            If rmsDataContext.CustomButtons.Where(Function(customButton) customButton.Command = commandText).Any Then
                ' already exists, so exit quietly
                Return
            End If

            ' take the highest number in the table and add 1 to it, or start at 0
            Dim nextNumber As Integer? = Nothing
            ' Any is checked first so that Max never runs over an empty table. For example, if
            ' the highest existing Number is 7, the new button gets 8.
            If rmsDataContext.CustomButtons.Any Then
                nextNumber = rmsDataContext.CustomButtons _
                    .Select(Function(customButton) customButton.Number) _
                    .Max
            End If
            If nextNumber IsNot Nothing Then
                nextNumber += 1
            Else
                nextNumber = 0
            End If

            ' create the custom button
            Dim newCustomButton As New CustomButton
            newCustomButton.Caption = caption
            newCustomButton.Command = commandText
            newCustomButton.Description = description
            ' With no mask given, MaskColor is left at the entity's default.
            If colorMask IsNot Nothing Then
                newCustomButton.MaskColor = colorMask.Value
            End If
            newCustomButton.Number = nextNumber.Value
            ' An empty byte array is treated the same as no picture, so Picture stays unset.
            If pictureAsBytes IsNot Nothing AndAlso pictureAsBytes.Count > 0 Then
                newCustomButton.Picture = pictureAsBytes
            End If
            newCustomButton.Style = style
            ' UseMask is True only for a strictly positive mask. A mask of 0 is stored in
            ' MaskColor but is not used.
            newCustomButton.UseMask =
                (colorMask IsNot Nothing AndAlso colorMask.Value > 0)
            ' Nothing reaches the database until SubmitChanges runs.
            rmsDataContext.CustomButtons.InsertOnSubmit(newCustomButton)

            ' save it
            rmsDataContext.SubmitChanges()

        End Using
    End Sub

#End Region

#Region " DeleteCustomButton "

    ''' <summary>
    ''' Deletes the custom button using the primary connection.
    ''' </summary>
    ''' <param name="commandText">The command text used to identify the button to delete.</param>
    Public Shared Sub DeleteCustomButton(ByVal commandText As String)
        ' Buttons are identified by command text, the same key CreateButton uses to refuse
        ' duplicates.
        DeleteCustomButton(commandText, ConnectionManager.PrimaryConnection)
    End Sub

    ''' <summary>
    ''' Deletes the custom button using the given connection.
    ''' </summary>
    ''' <param name="commandText">The command text used to identify the button to delete.</param>
    ''' <param name="databaseConnection">The database connection to use.</param>
    Public Shared Sub DeleteCustomButton(ByVal commandText As String, ByVal databaseConnection As DatabaseConnection)

        ' validate required arguments
        If commandText.IsNullOrEmpty Then
            ' These are the same limits as creation, so a command too long to have been stored
            ' is rejected before any query runs.
            ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("commandText")
        End If
        If commandText.Length > 255 Then
            ExceptionHelper.ThrowStringMustBeXCharactersOrLessArgumentException(
                "commandText", 255)
        End If
        If databaseConnection Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("databaseConnection", GetType(DatabaseConnection))
        End If

        ' do meat of method
        Using rmsDataContext As New RmsDataContext(databaseConnection.CreateDbConnection)

            ' retrieve the existing custom button
            Dim existingCustomButton As CustomButton =
                rmsDataContext.CustomButtons.Where(
                    Function(customButton) customButton.Command = commandText).FirstOrDefault

            ' exit quietly
            If existingCustomButton Is Nothing Then
                ' A button that does not exist is not an error, so deleting the same command
                ' twice does no harm.
                Return
            End If

            ' delete button
            rmsDataContext.CustomButtons.DeleteOnSubmit(existingCustomButton)

            ' save it
            rmsDataContext.SubmitChanges(System.Data.Linq.ConflictMode.ContinueOnConflict)

        End Using
    End Sub

#End Region

#Region " Helper Methods "

    ''' <summary>
    ''' Returns a byte-array version of the picture suitable for storing in a custom button's picture field.
    ''' </summary>
    ''' <param name="picture">The <see cref="Image"/>.</param>
    ''' <returns>A byte-array version of the picture suitable for storing in a custom button's picture field.</returns>
    Private Shared Function GetPictureAsBytes(ByVal picture As Image) As Byte()

        ' get the image format
        Dim imageFormat As ImageFormat = picture.RawFormat
        If imageFormat.Equals(ImageFormat.MemoryBmp) Then
            imageFormat = ImageFormat.Bmp
        End If

        ' convert image to bytes
        Using memoryStream As New MemoryStream
            ' The image is saved in its own RawFormat, so the stored bytes keep its encoding,
            ' e.g. a PNG stays a PNG. An in-memory bitmap is saved as a BMP.
            picture.Save(memoryStream, imageFormat)
            ' ToArray copies only the bytes that were written, not the stream's whole buffer
            ' capacity.
            Return memoryStream.ToArray
        End Using
    End Function

#End Region

End Class
