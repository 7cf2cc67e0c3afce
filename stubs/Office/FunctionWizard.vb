' Part of the Excel stand-in: the function wizard, a small dialog on the active cell's formula.
' OK writes the edited formula back; a test sets Answer to skip the window.
Namespace Interop.Excel
    Public Class FunctionWizard
        Inherits Form
        ''' <summary>When set, the wizard is not drawn: True answers OK, False Cancel.</summary>
        Public Shared Answer As Boolean?
        ''' <summary>The formula the wizard was last opened on.</summary>
        Public Shared LastFormula As String
        Private ReadOnly _box As New TextBox With {.Dock = DockStyle.Top}

        Public Shared Function ShowFor(cell As Range) As Boolean
            LastFormula = If(cell Is Nothing, "", CStr(cell.Formula))
            If Answer.HasValue Then Return Answer.Value
            Using f As New FunctionWizard()
                f._box.Text = LastFormula
                If f.ShowDialog() <> DialogResult.OK Then Return False
                If cell IsNot Nothing Then cell.Formula = f._box.Text
                Return True
            End Using
        End Function

        Public Sub New()
            Text = "插入函数"
            Width = 420 : Height = 140
            StartPosition = FormStartPosition.CenterScreen
            Dim ok As New Button With {.Text = "确定", .DialogResult = DialogResult.OK, .Left = 220, .Top = 50}
            Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel, .Left = 310, .Top = 50}
            Controls.AddRange(New Control() {ok, cancel, _box})
            AcceptButton = ok : CancelButton = cancel
        End Sub
    End Class
End Namespace
