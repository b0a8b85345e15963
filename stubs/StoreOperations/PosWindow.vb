' Stand-in for the host POS program's main window (Store Operations POS): a plain form with the
' POS window title, which RmsWindowManager looks for, listing the session's current transaction.
Imports System.Windows.Forms

Namespace StoreOperations

  Public Class PosWindow
    Inherits Form

    Public Const WindowTitle As String = "Store Operations POS"

    Private ReadOnly _Session As QSRules.SessionClass
    Private ReadOnly _Lines As New ListBox With {.Dock = DockStyle.Fill}

    Public Sub New(ByVal session As QSRules.SessionClass)
      _Session = session
      Me.Text = WindowTitle
      Me.ClientSize = New Drawing.Size(480, 320)
      Me.Controls.Add(_Lines)
      session.Window = Me
      Me.ShowTransaction()
    End Sub

    ''' <summary>
    ''' Lists the entries and totals of the session's current transaction.
    ''' </summary>
    Public Sub ShowTransaction()
      Dim transaction As QSRules.Transaction = _Session.Transaction
      _Lines.Items.Clear()
      For Each entry As QSRules.TransactionEntry In transaction.Entries
        _Lines.Items.Add(String.Format("{0}  {1} x {2:0.00}  {3:0.00}", entry.Description, entry.Quantity, entry.Price, entry.ExtendedPrice))
      Next
      _Lines.Items.Add(String.Format("Total {0:0.00}   Balance {1:0.00}", transaction.Total, transaction.Balance))
    End Sub

  End Class

End Namespace
