' Ribbon button handlers that each drop a sample worksheet formula into Excel's active cell and
' then open the Function Wizard on it. Every handler runs the same steps in order. It reads
' LanguageModule.SelectedLanguage; on "English" it installs a named .xla add-in and writes the
' English function name, and otherwise it writes a differently named function. Last it shows the
' xlDialogFunctionWizard dialog. The cell references are fixed examples, so the wizard opens
' pre-filled and the user adjusts the arguments there. The only state the handlers share is the
' language setting and the active cell.
Imports System
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' The parameters follow the ribbon control event handler signature, but neither b nor c is
    ''' read, so the body is the same whichever control raised the event.
    ''' </summary>
    Private Sub distanceBetweenTwoCells(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Under On Error Resume Next, a failing step such as an add-in file that cannot be loaded
        ' or a missing active cell does not stop the handler: execution moves on, and the wizard
        ' is still shown.
        On Error Resume Next
        ' Any value other than exactly "English" takes the Else branch.
        If (LanguageModule.SelectedLanguage = "English") Then
            ' Setting Installed to True loads the add-in so its function can resolve when the
            ' formula is entered. Only this branch installs anything; the Else branch writes its
            ' formula with no install call.
            Globals.ThisAddIn.Application.AddIns.Add("D-Ray calculates and displays the distance between two cells.xla").Installed = True
            ' Assigning Formula replaces whatever the active cell held; C2 and C3 are fixed sample
            ' arguments.
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Destab(C2,C3)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Destanza(C2,C3)"
        End If
        ' The wizard opens on the active cell, which now holds the formula just written, so the
        ' user edits real arguments rather than typing the function name.
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    Private Sub three_dimentional_distance(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If (LanguageModule.SelectedLanguage = "English") Then
            ' The string is passed as-is as the add-in file name, so its dash character and
            ' spacing are part of the name; they differ from the neighbouring handlers' names.
            Globals.ThisAddIn.Application.AddIns.Add("D–Ray calculates and displays the distance.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Disp3D(A2,B2,C2,A5,B5,C5)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Distanza(A2,B2,C2,A5,B5,C5)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    Private Sub gpsDistanceFunction(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If (LanguageModule.SelectedLanguage = "English") Then
            Globals.ThisAddIn.Application.AddIns.Add("D -Ray calculates and displays the distance.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Disp3Dist11(A2,A5)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Distar3Dist11(A2,A5)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    Private Sub sliceRangeIntoIntervals(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If (LanguageModule.SelectedLanguage = "English") Then
            ' The add-in name here differs from the function name written on the next line; the
            ' two are linked only by what the add-in defines.
            Globals.ThisAddIn.Application.AddIns.Add("D -Ray slices a range into intervals and prints the interval.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=displayintervals(C3,C4,C6,C7,C10)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=VisualizzaIntervalli(C3,C4,C6,C7,C10)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    Private Sub fiveLetterSentences(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If (LanguageModule.SelectedLanguage = "English") Then
            Globals.ThisAddIn.Application.AddIns.Add("D–Ray extracts sentences that have six capital letters.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=extractSentence(A1,B1:B6)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IdentificaEstrai(A1,B1:B6)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    Private Sub quoteAndConcatenateCells(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If (LanguageModule.SelectedLanguage = "English") Then
            Globals.ThisAddIn.Application.AddIns.Add("D –Ray Selects and concatenates cells by enclosing them in quotation marks.xla").Installed = True
            ' Inside a VB string, "" is one quote character, so Excel receives
            ' =IF(C1="","",""""&C1&""""&";"&...). There, """" is a one-quote string. With C1=a and
            ' C2=b the result starts "a";"b"; and goes on through C9. Only C1 is tested; an empty
            ' later cell still shows as "".
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IF(C1="""","""",""""""""&C1&""""""""&"";""&""""""""&C2&""""""""&"";""&""""""""&C3&""""""""&"";""&""""""""&C4&""""""""&"";""&""""""""&C5&""""""""&"";""&""""""""&C6&""""""""&"";""&""""""""&C7&""""""""&"";""&""""""""&C8&""""""""&"";""&""""""""&C9&"""""""")"
        Else
            ' This is the same text as the English branch. IF and & are built into Excel, so this
            ' formula does not depend on any add-in.
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IF(C1="""","""",""""""""&C1&""""""""&"";""&""""""""&C2&""""""""&"";""&""""""""&C3&""""""""&"";""&""""""""&C4&""""""""&"";""&""""""""&C5&""""""""&"";""&""""""""&C6&""""""""&"";""&""""""""&C7&""""""""&"";""&""""""""&C8&""""""""&"";""&""""""""&C9&"""""""")"

        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    Private Sub sends_these_messages(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If (LanguageModule.SelectedLanguage = "English") Then
            Globals.ThisAddIn.Application.AddIns.Add("D-Ray sends these messages.xla").Installed = True
            ' A1:A14 and 1.4 are passed unchanged to the add-in function; their meaning is defined
            ' by that function.
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=MULTILINE(A1:A14,1.4)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=TESTOMULTIPLO(A1:A14,1.4)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    Private Sub delete_the_last_n_characters(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If (LanguageModule.SelectedLanguage = "English") Then
            Globals.ThisAddIn.Application.AddIns.Add("D –Ray deletes the number of characters at the end of a string.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=deleteCharacters(A2,B2)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=EliminaCaratteri(A2,B2)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    Private Sub sort_and_power(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If (LanguageModule.SelectedLanguage = "English") Then
            Globals.ThisAddIn.Application.AddIns.Add("D –Ray sort and raise to expand a range of cells to the power.xla").Installed = True
            ' The range A3:D6 and the argument 4 are sample values for the wizard to show.
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=sortraisepower(A3:D6,4)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=ordinapotenzia(A3:D6,4)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub
    Private Sub calculates_the_distance_of_a_point_from_a_given_line(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If (LanguageModule.SelectedLanguage = "English") Then
            Globals.ThisAddIn.Application.AddIns.Add("D –Ray calculates the distance of a point from a given line.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Dist2d(A4,A5,A6,A7)"
        Else
            ' Both branches write the identical Dist2d formula, so the language setting only
            ' decides whether the add-in is installed first.
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Dist2d(A4,A5,A6,A7)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub
End Class
