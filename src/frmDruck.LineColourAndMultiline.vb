' These menu handlers set the line colour of the form's label controls and the multiline state of
' its text boxes. Line colour can apply to the line above a field, the line below it, a column, a
' page or the whole form, and is saved as R/G/B bytes in tblFeldinhalt; the page-wide multiline
' flag is saved in tblInfo. Control names carry position: characters 9–10 hold a two-digit row,
' and characters 6–7 are passed to getPrimaryKey for the iidSlot. Every write goes through the
' shared DataCon2/DataCmd2, marks the work as changed and enables Save. The Mehrzeilig popup must
' run before its item clicks, because the clicks read the Checked states it sets.
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------
    'Update for the shape controls BorderColour
    '------------------------------------------------------------------
    Private Sub ItemLinienfarbeoberhalb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLinienfarbeoberhalb.Click
        Dim str_zeilenpositionOben As String
        Dim str_labelName As String
        Dim colorDlg As ColorDialog
        Dim Red As Byte
        Dim Green As Byte
        Dim Blue As Byte
        Dim Ctrl As Object
        Dim int_primaryKey As Integer = 0
        ' Both values come from the name of the active control: the row from characters 9–10 and
        ' the slot key from characters 6–7.
        str_zeilenpositionOben = Mid(Me.ActiveControl.Name, 9, 2)
        int_primaryKey = getPrimaryKey(Mid(Me.ActiveControl.Name, 6, 2))

        For Each Ctrl In Me.Controls
            str_labelName = Mid(Ctrl.Name, 1, 10)
            ' The label sought is "lbl", then characters 4–8 of the active name, then the row
            ' minus one padded back to two digits. With Option Strict off, "05" - 1 evaluates
            ' numerically to 4, giving a name ending "04", which is the label just above the
            ' field.
            If str_labelName = "lbl" & Mid(Me.ActiveControl.Name, 4, 5) & CInt(str_zeilenpositionOben - 1).ToString.PadLeft(2, "0"c) Then
                colorDlg = New ColorDialog()
                ' The dialog opens on the label's current colour, so pressing OK without a change
                ' rewrites the same values.
                colorDlg.Color = Ctrl.BackColor
                If colorDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The label is repainted before the database write, so if the update fails the
                    ' screen shows the new colour while the row keeps the old one.
                    Ctrl.BackColor = colorDlg.Color
                    Red = colorDlg.Color.R
                    Green = colorDlg.Color.G
                    Blue = colorDlg.Color.B
                    'UPDATE DB
                    Try
                        ' CInt strips the leading zero ("05" becomes "5") so the value compares as
                        ' a number. A row stores the colour of the line below it, so the row written
                        ' is the row above the active field's, two positions back.
                        str_zeilenpositionOben = CInt(str_zeilenpositionOben).ToString
                        ' Worked example: for active row "05", label "04" is recoloured and the
                        ' WHERE matches double_Zeilenposition = 3. Each colour byte is
                        ' concatenated as a decimal number from 0 to 255.
                        DataCmd2.CommandText = "UPDATE tblFeldinhalt SET byte_LinienFarbeR = " & Red & " , byte_LinienFarbeG = " & Green & ", byte_LinienFarbeB = " & Blue & " WHERE iidSlot = " & int_primaryKey & " AND double_Zeilenposition = " & CInt(str_zeilenpositionOben) - 2 & ""
                        ' The connection is opened just before execution and closed on both paths.
                        ' The dirty flag, the Save item and the asterisk in the title are set only
                        ' after ExecuteNonQuery has returned.
                        DataCon2.Open()
                        DataCmd2.ExecuteNonQuery()
                        gm_bool_workHasChanged = True
                        MenuItemSave.Enabled = True
                        Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                        DataCon2.Close()
                    Catch ex As Exception
                        ' Closing here as well keeps a failed Open or Execute from leaving
                        ' DataCon2 open for the next handler that opens it.
                        DataCon2.Close()
                        MessageBox.Show("Schreiben Linienfarbe oben | Fehler beim Update von tblSlot : " & ex.Message)
                    End Try
                End If
            End If
        Next Ctrl
    End Sub

    Private Sub ItemLinienfarbeunterhalb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLinienfarbeunterhalb.Click
        Dim short_zeilenposition As Short
        Dim str_zeilenpositionUnten As String
        Dim colorDlg As ColorDialog
        Dim Red As Byte
        Dim Green As Byte
        Dim Blue As Byte
        Dim Ctrl As Object
        Dim int_primaryKey As Integer = 0
        ' Short.Parse throws before any dialog opens if characters 9–10 are not numeric. It also
        ' drops the leading zero, so "05" becomes "5".
        short_zeilenposition = Short.Parse(Mid(Me.ActiveControl.Name, 9, 2))
        str_zeilenpositionUnten = short_zeilenposition.ToString
        int_primaryKey = getPrimaryKey(Mid(Me.ActiveControl.Name, 6, 2))

        For Each Ctrl In Me.Controls
            Dim str_labelName As String = Mid(Ctrl.Name, 1, 10)
            ' The string "5" plus 1 is added numerically to give 6, which selects the label ending
            ' "06", the line below the field.
            If str_labelName = "lbl" & Mid(Me.ActiveControl.Name, 4, 5) & CInt(str_zeilenpositionUnten + 1).ToString.PadLeft(2, "0"c) Then
                colorDlg = New ColorDialog()
                colorDlg.Color = Ctrl.BackColor
                If colorDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Ctrl.BackColor = colorDlg.Color
                    Red = colorDlg.Color.R
                    Green = colorDlg.Color.G
                    Blue = colorDlg.Color.B
                    'UPDATE DB
                    Try
                        str_zeilenpositionUnten = CInt(str_zeilenpositionUnten).ToString
                        ' Unlike the upper-line handler, the row written here is the active
                        ' field's own row: for row "05", label "06" is recoloured and
                        ' double_Zeilenposition = 5 is updated.
                        DataCmd2.CommandText = "UPDATE tblFeldinhalt SET byte_LinienFarbeR = " & Red & " , byte_LinienFarbeG = " & Green & ", byte_LinienFarbeB = " & Blue & " WHERE iidSlot = " & int_primaryKey & " AND double_Zeilenposition = " & str_zeilenpositionUnten & ""
                        DataCon2.Open()
                        DataCmd2.ExecuteNonQuery()
                        gm_bool_workHasChanged = True
                        MenuItemSave.Enabled = True
                        Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                        DataCon2.Close()
                    Catch ex As Exception
                        DataCon2.Close()
                        MessageBox.Show("Schreiben Linienfarbe oben | Fehler beim Update von tblSlot : " & ex.Message)
                    End Try
                End If
            End If
        Next Ctrl
    End Sub

    Private Sub ItemLinienfarbeSpalte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLinienfarbeSpalte.Click
        Dim colorDlg As ColorDialog
        Dim Red As Byte
        Dim Green As Byte
        Dim Blue As Byte
        Dim Ctrl As Object
        ' The key is taken from characters 6–7 of whichever control is active when the menu item
        ' is clicked, before the dialog opens.
        Dim int_primaryKey As Integer = getPrimaryKey(Mid(Me.ActiveControl.Name, 6, 2))
        colorDlg = New ColorDialog()
        ' The dialog is not preset with a current colour, so it opens on its default.
        If colorDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            For Each Ctrl In Me.Controls
                'UPDATE LAYOUT
                If Mid(Ctrl.Name, 1, 7) = "lbl" & Mid(Me.ActiveControl.Name, 4, 4) Then
                    Ctrl.BackColor = colorDlg.Color
                End If
            Next Ctrl
            Red = colorDlg.Color.R
            Green = colorDlg.Color.G
            Blue = colorDlg.Color.B
            'UPDATE DB
            Try
                ' There is no row condition, so every tblFeldinhalt row of the slot gets the
                ' colour, matching the column of labels repainted above.
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET byte_LinienFarbeR = " & Red & " , byte_LinienFarbeG = " & Green & " , byte_LinienFarbeB = " & Blue & " WHERE iidSlot = " & int_primaryKey & ""
                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                gm_bool_workHasChanged = True
                MenuItemSave.Enabled = True
                Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                DataCon2.Close()
            Catch ex As Exception
                DataCon2.Close()
                MessageBox.Show("UpdateSlotCotctrol | Fehler beim Update von tblSlot : " & ex.Message)
            End Try
        End If
    End Sub
    '-------------------------------------------------------------------
    '-------------------------------------------------------------------
    'Color Line
    '-------------------------------------------------------------------
    Private Sub gm_ItemLinienfarbePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gm_ItemLinienfarbePage.Click
        Dim colorDlg As ColorDialog
        Dim Red As Byte
        Dim Green As Byte
        Dim Blue As Byte
        Dim Ctrl As Object
        Dim key As Object
        Dim primaryKeys As New ArrayList
        colorDlg = New ColorDialog()
        If colorDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Every control whose name starts with "lbl" is repainted, not only those of the slots
            ' read below.
            For Each Ctrl In Me.Controls
                If Mid(Ctrl.Name, 1, 3) = "lbl" Then
                    Ctrl.BackColor = colorDlg.Color
                End If
            Next Ctrl
            Red = colorDlg.Color.R
            Green = colorDlg.Color.G
            Blue = colorDlg.Color.B
            'UPDATE DB - ALL FIELD
            'READ ALL FIELD ID
            DataCmd2.CommandText = "SELECT iidSlot FROM tblSlot WHERE tblSlot.int16_pageNumber = " & gm_int_page & ""
            Dim dataRead As OleDbDataReader
            Try
                DataCon2.Open()
                dataRead = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)
                While dataRead.Read = True
                    Dim int_primaryKey As Integer = 0
                    int_primaryKey = dataRead.GetInt32(0)
                    primaryKeys.Add(int_primaryKey)
                End While
                DataCon2.Close()
            Catch ex As Exception
                ' If reading fails partway, the keys read so far are still updated below. If none
                ' were read, the loop does nothing and the work is not marked as changed.
                DataCon2.Close()
                MessageBox.Show("ItemLineColourPage | Fehler beim Lesen der Primary Keys : " & ex.Message)
            End Try
            'UPDATE EACH FIELD ID
            For Each key In primaryKeys
                ' There is one UPDATE per slot, each with its own open and close. A failure shows
                ' a message for that slot and the loop goes on with the next key.
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET byte_LinienFarbeR = " & Red & " , byte_LinienFarbeG = " & Green & " , byte_LinienFarbeB = " & Blue & " WHERE iidSlot = " & key & ""
                Try
                    DataCon2.Open()
                    DataCmd2.ExecuteNonQuery()
                    gm_bool_workHasChanged = True
                    MenuItemSave.Enabled = True
                    Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                    DataCon2.Close()
                Catch ex As Exception
                    DataCon2.Close()
                    MessageBox.Show("ItemLineColourPage | Fehler beim Update von tblFeldinhalt : " & ex.Message)
                End Try
            Next key
        End If
    End Sub

    Private Sub ItemLinienfarbeFormular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLinienfarbeFormular.Click
        Dim colorDlg As ColorDialog
        Dim Red As Byte
        Dim Green As Byte
        Dim Blue As Byte
        Dim Ctrl As Object
        colorDlg = New ColorDialog()
        If colorDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            For Each Ctrl In Me.Controls
                If Mid(Ctrl.Name, 1, 3) = "lbl" Then
                    Ctrl.BackColor = colorDlg.Color
                End If
            Next Ctrl
            Red = colorDlg.Color.R
            Green = colorDlg.Color.G
            Blue = colorDlg.Color.B
            'UPDATE DB
            Try
                ' Without a WHERE clause every row of tblFeldinhalt gets the colour, including
                ' slots on other pages, while only labels on this form are repainted.
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET byte_LinienFarbeR = " & Red & " , byte_LinienFarbeG = " & Green & " , byte_LinienFarbeB = " & Blue & ""
                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                gm_bool_workHasChanged = True
                MenuItemSave.Enabled = True
                Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                DataCon2.Close()
            Catch ex As Exception
                DataCon2.Close()
                MessageBox.Show("UpdateSlotCotctrol | Fehler beim Update von tblSlot : " & ex.Message)
            End Try
        End If
    End Sub

    '--------------------------------------------------------------------
    '--------------------------------------------------------------------
    'Multiline Feld/Spalte/Seite/Formular
    '--------------------------------------------------------------------
    Private Sub ItemMehrzeilig_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemMehrzeilig.Popup
        'text FELD 
        If Me.ActiveControl.GetType.Name = "TextBox" Then
            ' CallByName reads Multiline late-bound from the active control. This branch is
            ' reached only when the runtime type name is exactly "TextBox".
            If CallByName(Me.ActiveControl, "Multiline", CallType.Get) = True Then
                ItemMehrzeiligFeld.Checked = True
            Else
                ItemMehrzeiligFeld.Checked = False
            End If
        Else
            ItemMehrzeiligFeld.Checked = False
        End If
        'text SPALTE
        Dim ctrl As Object
        ' Each scope keeps two counters: all matching text boxes, and the single-line ones among
        ' them.
        Dim int_falseCounterColumn As Integer = 0
        Dim int_allCounterColumn As Integer = 0
        For Each ctrl In Me.Controls
            If Mid(ctrl.Name, 1, 7) = "txt" & Mid(Me.ActiveControl.Name, 4, 4) Then
                int_allCounterColumn = int_allCounterColumn + 1
                If ctrl.Multiline = False Then
                    int_falseCounterColumn = int_falseCounterColumn + 1
                End If
            End If
        Next ctrl

        ' The item is checked only when the column has at least one text box and none of them is
        ' single-line. With 3 boxes and 1 single-line the item is unchecked, and an empty column
        ' also stays unchecked.
        If int_falseCounterColumn = 0 And Not int_allCounterColumn = 0 Then
            ItemMehrzeiligSpalte.Checked = True
        Else
            ItemMehrzeiligSpalte.Checked = False
        End If

        ' text FORMULAR
        Dim countMultilineFalse As Integer = 0
        Dim countMultiline As Integer = 0
        For Each ctrl In Me.Controls
            If ctrl.GetType.Name = "TextBox" Then
                countMultiline = countMultiline + 1
                If ctrl.Multiline = False Then
                    countMultilineFalse = countMultilineFalse + 1
                End If
            End If
        Next ctrl

        ' The same rule is applied over the whole form. The page item is not refreshed in this
        ' popup; it keeps the state it toggles itself to.
        If countMultilineFalse = 0 And Not countMultiline = 0 Then
            ItemMehrzeiligFormular.Checked = True
        Else
            ItemMehrzeiligFormular.Checked = False
        End If
    End Sub

    ' Feld

    Private Sub ItemMehrzeiligFeld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemMehrzeiligFeld.Click
        ' This reads the Checked state set by the popup, so a checked item switches multiline off.
        ' Checked is not changed here; the next popup recomputes it.
        If ItemMehrzeiligFeld.Checked = True Then
            CallByName(Me.ActiveControl, "Multiline", CallType.Set, False)
        Else
            CallByName(Me.ActiveControl, "Multiline", CallType.Set, True)
        End If
    End Sub
    '----------------------------
    ' Spalte
    Private Sub ItemMehrzeiligSpalte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemMehrzeiligSpalte.Click
        Dim ctrl As Object
        ' The same toggle is applied to text boxes whose first seven name characters are "txt"
        ' plus characters 4–7 of the active name. Only the layout changes and nothing is written
        ' to the database.
        If ItemMehrzeiligSpalte.Checked = True Then
            For Each ctrl In Me.Controls
                If Mid(ctrl.Name, 1, 7) = "txt" & Mid(Me.ActiveControl.Name, 4, 4) Then
                    ctrl.Multiline = False
                End If
            Next ctrl

        Else

            For Each ctrl In Me.Controls
                If Mid(ctrl.Name, 1, 7) = "txt" & Mid(Me.ActiveControl.Name, 4, 4) Then
                    ctrl.Multiline = True
                End If
            Next ctrl
        End If
    End Sub
    '--------------------------
    ' Seite
    Private Sub gm_ItemMehrzeiligPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gm_ItemMehrzeiligPage.Click
        ' The default "FALSE" covers the switch-off branch. The word goes unquoted into the SQL as
        ' a Boolean literal.
        Dim str_MultilinePage As String = "FALSE"
        Dim ctrl As Object
        ' Unlike the other multiline items, this one flips its own Checked state, because the
        ' popup does not compute it.
        If gm_ItemMehrzeiligPage.Checked = True Then
            For Each ctrl In Me.Controls
                If ctrl.GetType.Name = "TextBox" Then
                    ctrl.Multiline = False
                End If
            Next ctrl
            gm_ItemMehrzeiligPage.Checked = False
        Else
            For Each ctrl In Me.Controls
                If ctrl.GetType.Name = "TextBox" Then
                    ctrl.Multiline = True
                End If
            Next ctrl
            gm_ItemMehrzeiligPage.Checked = True
            str_MultilinePage = "TRUE"
        End If
        ' With no WHERE clause, every row of tblInfo gets the flag.
        DataCmd2.CommandText = "UPDATE tblInfo SET binaer_Mehrzeilig = " & str_MultilinePage & ""
        'UPDATE DB
        Try
            DataCon2.Open()
            DataCmd2.ExecuteNonQuery()
            gm_bool_workHasChanged = True
            MenuItemSave.Enabled = True
            Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
            DataCon2.Close()
        Catch ex As Exception
            DataCon2.Close()
            ' A failure here is written to the log file with a UTC timestamp instead of a message
            ' box, so the user sees nothing while the text boxes have already changed.
            gm_logFile.WriteLine(System.DateTime.UtcNow.ToString & "ItemMultipleLinesPage | Error while updating the database tblInfo : " & ex.Message)
        End Try
    End Sub
    '---------------------
    ' FORMULAR
    Private Sub ItemMehrzeiligFormular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemMehrzeiligFormular.Click
        Dim ctrl As Object
        'LAYOUT UPDATE
        If ItemMehrzeiligFormular.Checked = True Then
            For Each ctrl In Me.Controls
                If ctrl.GetType.Name = "TextBox" Then
                    ctrl.Multiline = False
                End If
            Next ctrl
        Else
            For Each ctrl In Me.Controls
                If ctrl.GetType.Name = "TextBox" Then
                    ctrl.Multiline = True
                End If
            Next ctrl

        End If
    End Sub

End Class
