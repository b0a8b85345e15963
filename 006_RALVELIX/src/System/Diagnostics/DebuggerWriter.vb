' A TextWriter that sends everything written to it to an attached debugger through Debugger.Log,
' tagging each message with the level and category given at construction. The Write overloads
' check an open flag that Dispose clears, and afterwards they throw ObjectDisposedException.
Imports System.Text
Imports System.IO
Imports System.Diagnostics

Namespace System.Diagnostics
    Public Class DebuggerWriter
        Inherits TextWriter

        Public Sub New()
            ' Level 0, the debugger's default category and the application culture are used when
            ' none are given.
            MyClass.New(0, Debugger.DefaultCategory, My.Application.Culture)
        End Sub

        Public Sub New(ByVal level As Integer, ByVal category As String)
            MyClass.New(level, category, My.Application.Culture)
        End Sub

        Public Sub New(ByVal level As Integer, ByVal category As String, ByVal formatProvider As IFormatProvider)
            MyBase.New(formatProvider)
            _Level = level
            _Category = category
            _IsOpen = True

        End Sub

        Private ReadOnly _Category As String
        Public ReadOnly Property Category() As String
            Get
                Return _Category
            End Get
        End Property

        ''' <summary>
        ''' Shared and created on first read as little-endian UTF-16 without a byte order mark, so
        ''' every instance reports the same object.
        ''' </summary>
        Private Shared _Encoding As UnicodeEncoding
        Public Overrides ReadOnly Property Encoding() As Encoding
            Get
                If _Encoding Is Nothing Then
                    _Encoding = New UnicodeEncoding(False, False)
                End If
                Return _Encoding
            End Get
        End Property

        Private _IsOpen As Boolean
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The flag is cleared before the base call, so the Write overloads here throw from
            ' then on.
            _IsOpen = False
            MyBase.Dispose(disposing)
        End Sub


        Private ReadOnly _Level As Integer
        Public ReadOnly Property Level() As Integer
            Get
                Return _Level
            End Get
        End Property

        Public Overrides Sub Write(ByVal value As Char)
            If Not _IsOpen Then
                Throw New ObjectDisposedException(Nothing)
            End If
            ' Each character is formatted with the writer's format provider and logged in its own
            ' call.
            Debugger.Log(_Level, _Category, value.ToString(MyBase.FormatProvider))
        End Sub

        Public Overrides Sub Write(ByVal value As String)
            If Not _IsOpen Then
                Throw New ObjectDisposedException(Nothing)
            End If
            ' A null string writes nothing.
            If value IsNot Nothing Then
                Debugger.Log(_Level, _Category, value)
            End If
        End Sub

        Public Overrides Sub Write(ByVal buffer() As Char, ByVal index As Integer, ByVal count As Integer)
            If Not _IsOpen Then
                Throw New ObjectDisposedException(Nothing)
            End If
            ' Invalid arguments go to the base TextWriter.Write, which validates them and throws
            ' the matching argument exception before the String constructor below is reached.
            If (buffer Is Nothing) OrElse (index < 0) OrElse (count < 0) OrElse (buffer.Length - index) < count Then
                MyBase.Write(buffer, index, count)
            End If
            Debugger.Log(_Level, _Category, New String(buffer, index, count))
        End Sub
    End Class


End Namespace
