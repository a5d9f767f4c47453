' Edits a report's print options (printer, paper size, orientation and margins), shows them in
' inches or centimetres, and sends changes out through the argument's Update. SetArg stores the
' argument and drives the printer handler, which loads that printer's papers and selects the
' stored one. Each handler that changes an option first clones the options into gOrigPrintOptions,
' changes the live object, then calls UpdatePrintOptions, which calls Update only when the two
' differ. gIsInitializing holds that call back and stops the paper-list handler while lists are
' reloaded. A margin edit runs from focus to leave: focus sets the scroll range and the snapshot,
' scrolling writes values, and leaving parses the box and sends the change.
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing.Printing

Public Class PapersizeDialog

    ''' <summary>
    ''' Shared with the caller: the dialog edits its PrintOptions in place and calls its Update to
    ''' announce a change.
    ''' </summary>
    Dim gArg As PapersizeDialogArg
    ''' <summary>
    ''' Clone of the options taken just before each change; UpdatePrintOptions compares the live
    ''' options against it to decide whether anything really changed.
    ''' </summary>
    Dim gOrigPrintOptions As PrintOptions

    ''' <summary>
    ''' The margin box that last got focus; the scroll bar and the leave handler act on the margin
    ''' this box names.
    ''' </summary>
    Dim MargingsNowTextbox As TextBox

    ''' <summary>
    ''' While True, UpdatePrintOptions sends nothing and the paper-list handler ignores selection
    ''' changes made by code. It stays True after construction until SetArg finishes.
    ''' </summary>
    Dim gIsInitializing As Boolean

    ''' <summary>
    ''' Enabled states of the delete and save buttons from before the add-new box was checked,
    ''' restored when it is unchecked.
    ''' </summary>
    Dim gButtonDeletePaperEnable As Boolean
    Dim gButtonSavePapersizeEnable As Boolean

    Public Sub New()
        gIsInitializing = True
        InitializeComponent()

        Me.ListBoxPapersizes.DisplayMember = "PaperName"
        ' Setting the data source can raise the printer handler already; with no argument yet it
        ' only loads the paper list and returns.
        Me.ComboBoxInstallPrinters.DataSource = Printing.InstallPrinters
        ' Mono's scroll bar takes the focus when clicked, which would leave the margin box it tunes.
        GetType(Control).GetMethod("SetStyle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(Me.HScrollBar1, New Object() {ControlStyles.Selectable, False})
    End Sub

    Public Sub SetArg(ByVal arg As PapersizeDialogArg)

        Me.gIsInitializing = True

        Me.gArg = arg

        ' The printer is applied first, because the paper list it loads must exist before the
        ' orientation and values are shown.
        With Me.gArg.PrintOptions
            Me.ComboBoxInstallPrinters.Text = .PrinterName
            ' Fills the paper list and selects the report's paper even when the box already showed
            ' that printer, and so raised no event.
            Me.ComboBoxInstallPrinters_TextChanged(Me, EventArgs.Empty)
            Me.RadioButtonPortrait.Checked = Not .Papersize.IsLandscape
            Me.RadioButtonLandscape.Checked = .Papersize.IsLandscape

            Me.ControlShowPrintOptionsAllValues()
        End With

        ' Cleared last, so orientation changes made above are not taken as user edits.
        Me.gIsInitializing = False
    End Sub

    Private Sub ComboBoxInstallPrinters_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ComboBoxInstallPrinters.TextChanged, ComboBoxInstallPrinters.SelectedIndexChanged

        ' Reloading the data source changes the list's selection; the flag keeps that from
        ' overwriting the report's paper with the first paper of the new list.
        Me.gIsInitializing = True

        Me.ListBoxPapersizes.DataSource = Printing.Papersizes(Me.ComboBoxInstallPrinters.Text)

        If Me.gArg Is Nothing Then
            Return
        End If

        ' Snapshot taken before the printer name is written, so picking a different printer is
        ' sent on as a change.
        Me.gOrigPrintOptions = Me.gArg.PrintOptions.Clone()
        Me.gArg.PrintOptions.PrinterName = Me.ComboBoxInstallPrinters.Text
        ' Keeps the report's current paper when the new printer offers one of the same name.
        Me.ListBoxPapersizes.SelectedItem = Printing.Papersize(Me.ListBoxPapersizes.DataSource, Me.gArg.PrintOptions.Papersize.PaperName)

        ' Cleared before the update call, because UpdatePrintOptions sends nothing while the flag
        ' is set.
        Me.gIsInitializing = False
        Me.UpdatePrintOptions()
    End Sub

    Private Sub ListBoxPapersizes_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ListBoxPapersizes.SelectedValueChanged

        If Me.gArg Is Nothing OrElse Me.gIsInitializing Then
            Return
        End If

        Dim targetPapersize As Papersize
        With Me.ListBoxPapersizes
            ' Turns the list's System.Drawing paper into the document's own Papersize type.
            targetPapersize = Converter.DrawingPapersizeToDocumentPapersize(.SelectedItem)
        End With
        ' A new list entry carries no orientation of its own, so the current one is kept.
        targetPapersize.IsLandscape = Me.gArg.PrintOptions.Papersize.IsLandscape

        'save value
        Me.gOrigPrintOptions = Me.gArg.PrintOptions.Clone()

        'change the value
        Me.gArg.PrintOptions.Papersize = targetPapersize

        ' Redraws everything, because whether the paper is custom decides which size boxes and
        ' buttons are enabled.
        Me.ControlShowPrintOptionsAllValues()

        'fire the event
        Me.UpdatePrintOptions()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when inches is checked and when it is unchecked, so this one
    ''' handler covers switching in either direction. Only the display is redone; the stored values
    ''' are not touched.
    ''' </summary>
    Private Sub UnitChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonUnitIn.CheckedChanged

        Me.ControlShowPrintOptionsValues()
    End Sub

    Private Sub RadioButtonLandscape_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonLandscape.CheckedChanged

        If Me.gArg Is Nothing OrElse Me.gIsInitializing Then
            Return
        End If

        Me.gOrigPrintOptions = Me.gArg.PrintOptions.Clone()

        ' Both buttons sit in GroupBox5, so toggling either raises this one handler.
        Me.gArg.PrintOptions.Papersize.IsLandscape = Me.RadioButtonLandscape.Checked

        Me.UpdatePrintOptions()
    End Sub
    
    ''' <summary>
    ''' Width, height, delete and save are enabled only for custom papers, so standard sizes cannot
    ''' be edited or removed here.
    ''' </summary>
    Private Sub ControlShowPrintOptionsAllValues()
        If Me.gArg Is Nothing Then
            Return
        End If

        With Me.gArg.PrintOptions.Papersize
            Me.TextBoxPaperWidth.Enabled = .IsCustom
            Me.TextBoxPaperHeight.Enabled = .IsCustom
            Me.ButtonDeletePaper.Enabled = .IsCustom
            Me.ButtonSavePapersize.Enabled = .IsCustom

            Me.TextBoxPaperName.Text = .PaperName
        End With

        Me.ControlShowPrintOptionsValues()
    End Sub

    ''' <summary>
    ''' Stored sizes and margins are in the default unit; only the text shown is converted, to
    ''' inches or to centimetres.
    ''' </summary>
    Private Sub ControlShowPrintOptionsValues()
        If Me.gArg Is Nothing Then
            Return
        End If

        If Me.RadioButtonUnitIn.Checked Then
            With Me.gArg.PrintOptions.Papersize
                Me.TextBoxPaperWidth.Text = Converter.UnitDefaultToInch(.Width)
                Me.TextBoxPaperHeight.Text = Converter.UnitDefaultToInch(.Height)
            End With

            With Me.gArg.PrintOptions.Margins
                Me.TextBoxMarginLeft.Text = Converter.UnitDefaultToInch(.Left)
                Me.TextBoxMarginTop.Text = Converter.UnitDefaultToInch(.Top)
                Me.TextBoxMarginRight.Text = Converter.UnitDefaultToInch(.Right)
                Me.TextBoxMarginBottom.Text = Converter.UnitDefaultToInch(.Bottom)
            End With
        Else
            With Me.gArg.PrintOptions.Papersize
                Me.TextBoxPaperWidth.Text = Converter.UnitDefaultToCm(.Width)
                Me.TextBoxPaperHeight.Text = Converter.UnitDefaultToCm(.Height)
            End With

            With Me.gArg.PrintOptions.Margins
                Me.TextBoxMarginLeft.Text = Converter.UnitDefaultToCm(.Left)
                Me.TextBoxMarginTop.Text = Converter.UnitDefaultToCm(.Top)
                Me.TextBoxMarginRight.Text = Converter.UnitDefaultToCm(.Right)
                Me.TextBoxMarginBottom.Text = Converter.UnitDefaultToCm(.Bottom)
            End With
        End If
    End Sub

    ''' <summary>
    ''' The focused box is found by its name: "TextBoxMarginLeft".Substring(13) gives "Left".
    ''' </summary>
    Private Sub TextBoxMargin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles TextBoxMarginLeft.GotFocus, TextBoxMarginTop.GotFocus, TextBoxMarginRight.GotFocus, TextBoxMarginBottom.GotFocus

        Me.HScrollBar1.Enabled = True

        Me.MargingsNowTextbox = sender
        ' The limit is the paper side minus the opposite margin, so dragging cannot make the
        ' margins overlap. With a width of 850 and a right margin of 100, the left margin can go
        ' up to 750. Top and bottom use the height on the same horizontal bar.
        Select Case Me.MargingsNowTextbox.Name.Substring(13)
            Case "Left"
                With Me.gArg.PrintOptions
                    Me.ReSetHScrollBar1(.Papersize.Width - .Margins.Right, .Margins.Left)
                End With
            Case "Right"
                With Me.gArg.PrintOptions
                    Me.ReSetHScrollBar1(.Papersize.Width - .Margins.Left, .Margins.Right)
                End With
            Case "Bottom"
                With Me.gArg.PrintOptions
                    Me.ReSetHScrollBar1(.Papersize.Height - .Margins.Top, .Margins.Bottom)
                End With
            Case "Top"
                With Me.gArg.PrintOptions
                    Me.ReSetHScrollBar1(.Papersize.Height - .Margins.Bottom, .Margins.Top)
                End With
        End Select

        ' Snapshot taken when editing starts, so the update on leave compares against the margin
        ' as it was before both typing and scrolling.
        Me.gOrigPrintOptions = Me.gArg.PrintOptions.Clone()
    End Sub

    Private Sub ReSetHScrollBar1(ByVal Maxmum As Integer, ByVal Value As Integer)
        With Me.HScrollBar1
            .Minimum = 0
            .Maximum = Maxmum
            ' Value must lie between Minimum and Maximum or the scroll bar throws, so a stored
            ' margin beyond them puts the bar at that end.
            .Value = Math.Max(.Minimum, Math.Min(Value, .Maximum))
        End With
    End Sub

    ''' <summary>
    ''' Reads back whatever the box holds, typed or written by scrolling, and converts it from the
    ''' shown unit into the default unit.
    ''' </summary>
    Private Sub TextBoxMargin_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles TextBoxMarginLeft.Leave, TextBoxMarginTop.Leave, TextBoxMarginRight.Leave, TextBoxMarginBottom.Leave

        Me.HScrollBar1.Enabled = False

        ' Uses the box recorded on focus rather than the sender; since the scroll bar cannot take
        ' focus, this is the same box.
        Select Case Me.MargingsNowTextbox.Name.Substring(13)
            Case "Left"
                With Me.gArg.PrintOptions.Margins
                    If Me.RadioButtonUnitIn.Checked Then
                        .Left = Converter.InchToUnitDefault(Me.TextBoxMarginLeft.Text)
                    Else
                        .Left = Converter.CmToUnitDefault(Me.TextBoxMarginLeft.Text)
                    End If
                End With
            Case "Right"
                With Me.gArg.PrintOptions.Margins
                    If Me.RadioButtonUnitIn.Checked Then
                        .Right = Converter.InchToUnitDefault(Me.TextBoxMarginRight.Text)
                    Else
                        .Right = Converter.CmToUnitDefault(Me.TextBoxMarginRight.Text)
                    End If
                End With
            Case "Bottom"
                With Me.gArg.PrintOptions.Margins
                    If Me.RadioButtonUnitIn.Checked Then
                        .Bottom = Converter.InchToUnitDefault(Me.TextBoxMarginBottom.Text)
                    Else
                        .Bottom = Converter.CmToUnitDefault(Me.TextBoxMarginBottom.Text)
                    End If
                End With
            Case "Top"
                With Me.gArg.PrintOptions.Margins
                    If Me.RadioButtonUnitIn.Checked Then
                        .Top = Converter.InchToUnitDefault(Me.TextBoxMarginTop.Text)
                    Else
                        .Top = Converter.CmToUnitDefault(Me.TextBoxMarginTop.Text)
                    End If
                End With
        End Select

        ' A margin change is sent out only here, once per editing session, and not on each scroll
        ' step.
        Me.UpdatePrintOptions()
    End Sub

    ''' <summary>
    ''' The scroll range was built from values in the default unit, so the bar's value is stored as
    ''' it is.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll

        Select Case Me.MargingsNowTextbox.Name.Substring(13)
            Case "Left"
                With Me.gArg.PrintOptions.Margins
                    .Left = Me.HScrollBar1.Value
                End With
            Case "Right"
                With Me.gArg.PrintOptions.Margins
                    .Right = Me.HScrollBar1.Value
                End With
            Case "Bottom"
                With Me.gArg.PrintOptions.Margins
                    .Bottom = Me.HScrollBar1.Value
                End With
            Case "Top"
                With Me.gArg.PrintOptions.Margins
                    .Top = Me.HScrollBar1.Value
                End With
        End Select

        ' Rewrites the boxes so the value shown follows the bar, and the leave handler later
        ' parses that text.
        Me.ControlShowPrintOptionsValues()
    End Sub

    ''' <summary>
    ''' While a new paper is being named, both buttons are turned off; save comes back on only once
    ''' the name typed is unique.
    ''' </summary>
    Private Sub CheckBoxAddNewPapersize_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles CheckBoxAddNewPapersize.CheckedChanged

        Me.TextBoxPaperName.Enabled = Me.CheckBoxAddNewPapersize.Checked
        If Me.CheckBoxAddNewPapersize.Checked Then
            Me.gButtonDeletePaperEnable = Me.ButtonDeletePaper.Enabled
            Me.gButtonSavePapersizeEnable = Me.ButtonSavePapersize.Enabled
            Me.ButtonDeletePaper.Enabled = False
            Me.ButtonSavePapersize.Enabled = False
        Else
            Me.ButtonDeletePaper.Enabled = Me.gButtonDeletePaperEnable
            Me.ButtonSavePapersize.Enabled = Me.gButtonSavePapersizeEnable
        End If
    End Sub

    Private Sub TextBoxPaperName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles TextBoxPaperName.TextChanged

        If Not Me.CheckBoxAddNewPapersize.Checked Then
            Return
        End If

        For Each item As System.Drawing.Printing.PaperSize In Me.ListBoxPapersizes.DataSource
            ' The comparison ignores case and the spaces around the typed name: " A4 " matches a
            ' paper listed as "a4", so save stays off.
            If item.PaperName.ToLower = Me.TextBoxPaperName.Text.ToLower.Trim Then
                Me.ButtonSavePapersize.Enabled = False
                Return
            End If
        Next

        Me.ButtonSavePapersize.Enabled = True
    End Sub

    Private Sub ButtonDeletePaper_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDeletePaper.Click

        Printing.DeleteCustomPapersize(Me.ComboBoxInstallPrinters.Text, Me.TextBoxPaperName.Text)

        ' The list is reloaded so the deleted paper no longer shows.
        Me.ListBoxPapersizes.DataSource = Printing.Papersizes(Me.ComboBoxInstallPrinters.Text)
    End Sub

    Private Sub ButtonSavePapersize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSavePapersize.Click

        ' Both branches below replace these values; the size is passed on in centimetres.
        Dim width As Single = 1000.0F
        Dim height As Single = 1000.0F
        If Me.RadioButtonUnitIn.Checked Then
            ' Inch text is turned into the default unit, then into centimetre text, and any "cm"
            ' suffix is removed before converting it to Single.
            width = CType(Converter.UnitDefaultToCm( _
                Converter.InchToUnitDefault(Me.TextBoxPaperWidth.Text)).Replace("cm", ""), Single)
            height = CType(Converter.UnitDefaultToCm( _
                Converter.InchToUnitDefault(Me.TextBoxPaperHeight.Text)).Replace("cm", ""), Single)
        Else
            width = CType(Me.TextBoxPaperWidth.Text.Replace("cm", ""), Single)
            height = CType(Me.TextBoxPaperHeight.Text.Replace("cm", ""), Single)
        End If

        Printing.AddCustomPapersize(Me.ComboBoxInstallPrinters.Text, Me.TextBoxPaperName.Text, width, height)
        ' Unchecking the box restores the button states saved when it was checked.
        If Me.CheckBoxAddNewPapersize.Checked Then
            Me.CheckBoxAddNewPapersize.Checked = False
        End If

        ' The name is kept aside because reloading the list can change the selection, and the
        ' paper-list handler then rewrites the name box.
        Dim tempPaperName As String = Me.TextBoxPaperName.Text

        Me.ListBoxPapersizes.DataSource = Printing.Papersizes(Me.ComboBoxInstallPrinters.Text)

        ' Selecting the new paper by name makes it the report's paper through the selection
        ' handler.
        Me.ListBoxPapersizes.SelectedItem = Printing.Papersize(Me.ListBoxPapersizes.DataSource, tempPaperName)
    End Sub

    ''' <summary>
    ''' The one place Update is called: only outside initialization and only when the options no
    ''' longer equal the snapshot taken before the change.
    ''' </summary>
    Private Sub UpdatePrintOptions()
        If Not Me.gIsInitializing AndAlso Not Me.gOrigPrintOptions.Equals(Me.gArg.PrintOptions) Then
            Me.gArg.Update()
        End If
    End Sub

End Class
