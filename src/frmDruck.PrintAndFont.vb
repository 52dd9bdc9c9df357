Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports TMGDevelopment.Windows.Forms
Imports System.Data.SqlClient

Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form

    Private Sub ItemSeiteeinrichten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSeiteeinrichten.Click
        Dim double_PrintMarginLeft As Double 'Margin left
        Dim double_PrintMarginRight As Double 'Margin right
        Dim double_PrintMarginTop As Double 'Margin top
        Dim double_PrintMarginBottom As Double 'Margin bottom
        Dim margin_temp As Margins

        ' Margins are in hundredths of an inch. The dialog gets them scaled by 2.54, with a fixed
        ' offset added for left and top. Example: Left 100 becomes 100 * 2.54 + 66.46 = 320.46,
        ' and CInt makes it 320.
        double_PrintMarginLeft = MyPrintForm.DefaultPageSettings.Margins.Left * 2.54 + 66.46
        double_PrintMarginRight = MyPrintForm.DefaultPageSettings.Margins.Right * 2.54
        ' Top gets an offset of 130 after scaling, while right and bottom are only scaled.
        ' Example: Top 50 becomes 50 * 2.54 + 130 = 257.
        double_PrintMarginTop = MyPrintForm.DefaultPageSettings.Margins.Top * 2.54 + 130
        double_PrintMarginBottom = MyPrintForm.DefaultPageSettings.Margins.Bottom * 2.54

        margin_temp = MyPrintForm.DefaultPageSettings.Margins
        ' A new Margins object is assigned instead of changing the old one in place, so
        ' margin_temp still holds the previous values for the Cancel branch.
        MyPrintForm.DefaultPageSettings.Margins = _
        New Margins(CInt(double_PrintMarginLeft), CInt(double_PrintMarginRight), CInt(double_PrintMarginTop), CInt(double_PrintMarginBottom))

        If MyPageSetupDialog.ShowDialog = DialogResult.Cancel Then
            'Abbrechen: Alte Werte wiederherstellen
            MyPrintForm.DefaultPageSettings.Margins = margin_temp
        Else
            ' After OK only the offset is taken off again, divided by 2.54, which is about 26.17.
            ' Example: a Left of 320 becomes CInt(320 - 26.17) = 294. Right and Bottom keep the
            ' values from the dialog.
            If MyPrintForm.DefaultPageSettings.Margins.Left - (66.46 / 2.54) > 0 Then
                MyPrintForm.DefaultPageSettings.Margins.Left = CInt(MyPrintForm.DefaultPageSettings.Margins.Left - (66.46 / 2.54))
            Else
                ' Margins rejects negative values, so a left margin at or below the offset is
                ' clamped to 0.
                MyPrintForm.DefaultPageSettings.Margins.Left = 0
            End If
            ' Same rule for top with 130 / 2.54, about 51.18. Example: Top 257 becomes CInt(257 -
            ' 51.18) = 206.
            If MyPrintForm.DefaultPageSettings.Margins.Top - (130 / 2.54) > 0 Then
                MyPrintForm.DefaultPageSettings.Margins.Top = CInt(MyPrintForm.DefaultPageSettings.Margins.Top - (130 / 2.54))
            Else
                MyPrintForm.DefaultPageSettings.Margins.Top = 0
            End If
        End If


    End Sub

    Private Sub ItemVorschau_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemVorschau.Click
        ' Zoom 2 shows the preview at 200 percent.
        MyPrintPreviewDialog.PrintPreviewControl.Zoom = 2
        MyPrintPreviewDialog.WindowState = FormWindowState.Maximized
        MyPrintPreviewDialog.ShowDialog()
    End Sub

    Private Sub ItemDrucken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemDrucken.Click
        Dim result_print As DialogResult
        ' MyPrintForm prints only when the print dialog is confirmed with OK.
        result_print = MyPrintDialog.ShowDialog()
        If result_print = DialogResult.OK Then
            MyPrintForm.Print()
        End If
    End Sub

    Private Sub ItemBeenden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemBeenden.Click
        Me.Close()
    End Sub

    Private Sub ItemFormat_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemFormat.Popup
        ' Only a control whose type name is exactly "TextBox" enables the field items, because
        ' their handlers read the slot and row from ActiveControl.Name. A subclass of TextBox has
        ' a different type name and leaves the items disabled.
        If Me.ActiveControl.GetType.Name = "TextBox" Then
            ItemSchriftartFeld.Enabled = True
            ItemSchriftfarbeFeld.Enabled = True

            ItemLinienfarbeoberhalb.Enabled = True
            ItemLinienfarbeunterhalb.Enabled = True

            ItemMehrzeiligFeld.Enabled = True
        Else
            ItemSchriftartFeld.Enabled = False
            ItemSchriftfarbeFeld.Enabled = False

            ItemLinienfarbeoberhalb.Enabled = False
            ItemLinienfarbeunterhalb.Enabled = False

            ItemMehrzeiligFeld.Enabled = False
        End If

    End Sub



#Region "Schriftart"

    '----------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------
    'Menu Font Field
    '----------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------

    Private Sub ItemSchriftartFeld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSchriftartFeld.Click
        'Variablen
        Dim font_feld As New FontDialog
        Dim feldinhalt_row As String    'The Row in the tblFeldinhalt of SLC file; Needed for the WHERE case by the update
        Dim str_feldinhaltSchriftart As String  'The Font for the tblFeldinhalt
        Dim single_feldinhaltGrad As Single 'The Font size for the tblFeldinhalt
        Dim byte_feldinhaltStyle As Byte    'The Font style for the tblFeldinhalt
        ' Mid is 1-based. Characters 6-7 of the active control's name give the slot code passed to
        ' getPrimaryKey, and characters 9-10 give the row position. The field items only work for
        ' controls named in that layout.
        Dim primary_key As Integer  'Primary Key of both tabls tblFeldinhalt and tblSlot
        'Start
        'row will be set
        feldinhalt_row = Mid(Me.ActiveControl.Name, 9, 2)
        'primary key for tblFeldinhalt and tblSlot
        primary_key = getPrimaryKey(Mid(Me.ActiveControl.Name, 6, 2))
        'Show dialog
        font_feld.Font = Me.ActiveControl.Font
        If font_feld.ShowDialog = DialogResult.OK Then
            'the window on the screen will be changed
            Me.ActiveControl.Font = font_feld.Font
            'Variables for the update in the SLC
            str_feldinhaltSchriftart = font_feld.Font.Name.ToString
            ' The size is stored in points, whatever unit the chosen font uses.
            single_feldinhaltGrad = font_feld.Font.SizeInPoints
            ' The FontStyle flags Bold 1, Italic 2, Underline 4 and Strikeout 8 add up to at most
            ' 15, so the byte always holds them. Example: bold italic is stored as 3.
            byte_feldinhaltStyle = CByte(font_feld.Font.Style)

            'DB Update tblFeldinhalt
            Try
                ' DataCmd2 is shared by all handlers, so the parameters of the previous command
                ' must be cleared before new ones are added.
                DataCmd2.Parameters.Clear()
                ' OLE DB binds "?" placeholders by position, not by name, so the AddWithValue
                ' calls must stay in the same order as the placeholders in the SQL.
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET str_Schriftart = ? , single_Schriftgrad = ? , byte_Schriftstyle = ? WHERE iidSlot = ? AND double_Zeilenposition = ?"
                DataCmd2.Parameters.AddWithValue("?", str_feldinhaltSchriftart)
                DataCmd2.Parameters.AddWithValue("?", single_feldinhaltGrad)
                DataCmd2.Parameters.AddWithValue("?", byte_feldinhaltStyle)
                DataCmd2.Parameters.AddWithValue("?", primary_key)
                ' The two-character row is compared as a number with double_Zeilenposition. A
                ' non-numeric row throws inside the Try and is logged, and no row is updated.
                DataCmd2.Parameters.AddWithValue("?", CDbl(feldinhalt_row))
                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                'What are the the chances to create a save
                gm_bool_workHasChanged = True
                ' This point is reached only after ExecuteNonQuery succeeded. The flag, the Save
                ' item and the star in the title mark unsaved changes.
                MenuItemSave.Enabled = True
                Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                DataCon2.Close()
            Catch excep As Exception
                ' Open may have succeeded before the failure, so the connection is closed here as
                ' well. Calling Close on a closed connection does nothing.
                DataCon2.Close()
                gm_logFile.WriteLine(DateTime.UtcNow.ToString & "ItemFontField | Error while updating the database tblFeldinhalt : " & excep.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Changes the font of every text box in the slot of the active control, then stores it for all
    ''' rows of that slot.
    ''' </summary>
    Private Sub ItemSchriftartSpalte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSchriftartSpalte.Click
        'Variables
        Dim font_slot As New FontDialog
        Dim str_feldinhaltSchriftart As String  'The Font for the tblFeldinhalt
        Dim single_feldinhaltGrad As Single 'The Font size for the tblFeldinhalt
        Dim byte_feldinhaltStyle As Byte    'The Font style for the tblFeldinhalt
        ' A control belongs to the slot when its first seven characters equal "txt" plus
        ' characters 4-7 of the active control's name. The active control matches itself.
        Dim primary_key As Integer  'Primary Key of both tabls tblFeldinhalt and tblSlot
        'Start
        'primary key for tblFeldinhalt and tblSlot
        primary_key = getPrimaryKey(Mid(Me.ActiveControl.Name, 6, 2))
        'Show dialog
        If font_slot.ShowDialog = DialogResult.OK Then
            '5 textboxes in the slot will be changed by the dialog
            'All controls
            For Each textboxes As Object In Me.Controls
                'If slot then
                If Mid(textboxes.Name, 1, 7) = "txt" & Mid(Me.ActiveControl.Name, 4, 4) Then
                    'Which slot textbox in the form
                    textboxes.Font = font_slot.Font

                End If
            Next

            'Variables for the update in the SLC
            str_feldinhaltSchriftart = font_slot.Font.Name.ToString
            single_feldinhaltGrad = font_slot.Font.SizeInPoints
            byte_feldinhaltStyle = CByte(font_slot.Font.Style)

            'DB Update tblFeldinhalt
            Try
                DataCmd2.Parameters.Clear()
                ' There is no row condition here, so every tblFeldinhalt row of this slot is
                ' updated.
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET str_Schriftart = ? , single_Schriftgrad = ? , byte_Schriftstyle = ? WHERE iidSlot = ?"
                DataCmd2.Parameters.AddWithValue("?", str_feldinhaltSchriftart)
                DataCmd2.Parameters.AddWithValue("?", single_feldinhaltGrad)
                DataCmd2.Parameters.AddWithValue("?", byte_feldinhaltStyle)
                DataCmd2.Parameters.AddWithValue("?", primary_key)
                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                'What are the the chances to create a save
                gm_bool_workHasChanged = True
                MenuItemSave.Enabled = True
                Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                DataCon2.Close()
            Catch excep As Exception
                DataCon2.Close()
                gm_logFile.WriteLine(DateTime.UtcNow.ToString & "ItemFontSlot | Error while updating the database tblFeldinhalt : " & excep.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Every TextBox on the form gets the font, but in the file only slots whose int16_pageNumber
    ''' equals gm_int_page are updated.
    ''' </summary>
    Private Sub gm_ItemSchriftartPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gm_ItemSchriftartPage.Click
        'Variables
        Dim arr_primaryKeys As New ArrayList   'array with the primary keys of the page
        Dim font_page As New FontDialog
        Dim reader As OleDbDataReader   'Data reader for reading the primaryKeys
        Dim str_feldinhaltSchriftart As String  'The Font for the tblFeldinhalt
        Dim single_feldinhaltGrad As Single 'The Font size for the tblFeldinhalt
        Dim byte_feldinhaltStyle As Byte    'The Font style for the tblFeldinhalt
        Dim primary_key As Integer  'Primary Key of both tabls tblFeldinhalt and tblSlot - Reading from DataReader
        Dim element_pk As Object    'Variable for primary key - FOR schleife

        'Start
        If font_page.ShowDialog = DialogResult.OK Then
            For Each textboxes As Object In Me.Controls
                'If textboxes
                If textboxes.GetType.Name = "TextBox" Then
                    'Which textbox in the form
                    textboxes.Font = font_page.Font
                End If
            Next
            'Variables for the update in the SLC
            str_feldinhaltSchriftart = font_page.Font.Name.ToString
            single_feldinhaltGrad = font_page.Font.SizeInPoints
            byte_feldinhaltStyle = CByte(font_page.Font.Style)

            'primary keys necessarry per page from database SLC
            DataCmd2.Parameters.Clear()
            ' The keys are read into a list first and the updates run afterwards. The connection
            ' closes together with the reader, and each update opens it again.
            DataCmd2.CommandText = "SELECT iidSlot FROM tblSlot WHERE tblSlot.int16_pageNumber = ?"
            ' CInt widens the Int16 page number for the parameter.
            DataCmd2.Parameters.AddWithValue("?", CInt(gm_int_page))
            Try
                'OPEN connection
                DataCon2.Open()
                'DataReader
                reader = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)
                ' GetInt32 requires iidSlot to be a 32-bit integer column. Any other type throws
                ' and is logged.
                While reader.Read
                    'Initialisierung:
                    primary_key = 0
                    'read field:
                    primary_key = reader.GetInt32(0)
                    'insert into ArrayList primar_key
                    arr_primaryKeys.Add(primary_key)
                End While
                'Close connection
                DataCon2.Close()
            Catch excep As Exception
                'something failed - close connection
                DataCon2.Close()
                ' If reading fails, the list stays empty or partial and the loop below updates
                ' only the keys it holds. The text boxes have already been changed at this point.
                gm_logFile.WriteLine(DateTime.UtcNow.ToString & "ItemFontPage | Error while reading the primary key the database tblFeldinhalt : " & excep.Message)
            End Try
            'All primary keys in database SLC will be updated
            For Each element_pk In arr_primaryKeys
                ' Each key gets its own open, update and close. A failing key is logged and the
                ' loop goes on with the next one.
                DataCmd2.Parameters.Clear()
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET str_Schriftart = ? , single_Schriftgrad = ? , byte_Schriftstyle = ? WHERE iidSlot = ?"
                DataCmd2.Parameters.AddWithValue("?", str_feldinhaltSchriftart)
                DataCmd2.Parameters.AddWithValue("?", single_feldinhaltGrad)
                DataCmd2.Parameters.AddWithValue("?", byte_feldinhaltStyle)
                DataCmd2.Parameters.AddWithValue("?", element_pk)
                Try
                    'open connection
                    DataCon2.Open()
                    'execute non query
                    DataCmd2.ExecuteNonQuery()
                    'What are the the chances to create a save
                    gm_bool_workHasChanged = True
                    MenuItemSave.Enabled = True
                    Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                    'close connection
                    DataCon2.Close()
                Catch excep As Exception
                    DataCon2.Close()
                    gm_logFile.WriteLine(DateTime.UtcNow.ToString & "ItemFontPage | Error while updating the database tblFeldinhalt : " & excep.Message)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Gives all text boxes the chosen font and stores it in every row of tblFeldinhalt.
    ''' </summary>
    Private Sub ItemSchriftartFormular_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSchriftartFormular.Click
        'Variables
        Dim font_form As New FontDialog
        Dim str_feldinhaltSchriftart As String  'The Font for the tblFeldinhalt
        Dim single_feldinhaltGrad As Single 'The Font size for the tblFeldinhalt
        Dim byte_feldinhaltStyle As Byte    'The Font style for the tblFeldinhalt
        'Start
        If font_form.ShowDialog = DialogResult.OK Then
            'All textboxes in the form will be changed by the dialog
            'All controls
            For Each textboxes As Object In Me.Controls
                'If textboxes then
                If textboxes.GetType.Name = "TextBox" Then
                    textboxes.Font = font_form.Font
                End If
            Next

            'Variables for the update in the SLC
            str_feldinhaltSchriftart = font_form.Font.Name.ToString
            single_feldinhaltGrad = font_form.Font.SizeInPoints
            byte_feldinhaltStyle = CByte(font_form.Font.Style)

            'DB Update tblFeldinhalt
            Try
                DataCmd2.Parameters.Clear()
                ' With no WHERE clause, every row in tblFeldinhalt gets the font, across all slots
                ' and pages.
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET str_Schriftart = ? , single_Schriftgrad = ? , byte_Schriftstyle = ?"
                DataCmd2.Parameters.AddWithValue("?", str_feldinhaltSchriftart)
                DataCmd2.Parameters.AddWithValue("?", single_feldinhaltGrad)
                DataCmd2.Parameters.AddWithValue("?", byte_feldinhaltStyle)
                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                'What are the the chances to create a save
                gm_bool_workHasChanged = True
                MenuItemSave.Enabled = True
                Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                DataCon2.Close()
            Catch excep As Exception
                DataCon2.Close()
                gm_logFile.WriteLine(DateTime.UtcNow.ToString & "ItemFontForm | Error while updating the database tblFeldinhalt : " & excep.Message)
            End Try
        End If
    End Sub

#End Region

#Region "Schriftfarbe"

    '----------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------
    'Menu Font Colour Field
    '----------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------

    Private Sub ItemSchriftfarbeFeld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSchriftfarbeFeld.Click
        'Variables
        Dim color_field As New ColorDialog
        Dim feldinhalt_row As String    'The Row in the tblFeldinhalt of SLC file; Needed for the WHERE case by the update
        Dim byte_r As Byte  'red value for the color
        Dim byte_g As Byte  'green value for the color
        Dim byte_b As Byte  'blue value for the color
        Dim primary_key As Integer  'Primary Key of both tabls tblFeldinhalt and tblSlot
        'Start
        'row will be set
        feldinhalt_row = Mid(Me.ActiveControl.Name, 9, 2)
        'primary key for tblFeldinhalt and tblSlot
        primary_key = getPrimaryKey(Mid(Me.ActiveControl.Name, 6, 2))
        'Show dialog
        color_field.Color = Me.ActiveControl.ForeColor
        If color_field.ShowDialog = DialogResult.OK Then
            'the window on the screen will be changed
            Me.ActiveControl.ForeColor = color_field.Color
            'Variables for the update in the SLC
            byte_r = color_field.Color.R
            byte_g = color_field.Color.G
            byte_b = color_field.Color.B
            'DB Update tblFeldinhalt
            Try
                Dim int_zeilenposition As Integer
                ' The row is converted to an integer and back, which drops a leading zero.
                ' Example: "05" becomes 5 and then "5". A non-numeric row throws here and is
                ' logged.
                int_zeilenposition = CInt(feldinhalt_row)
                'compressing
                feldinhalt_row = int_zeilenposition.ToString

                DataCmd2.Parameters.Clear()
                ' Only R, G and B are written. The parameters below follow the placeholders in
                ' this order.
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET byte_SchriftfarbeR = ? , byte_SchriftfarbeG = ?, byte_SchriftfarbeB = ? WHERE iidSlot = ? AND double_Zeilenposition = ?"
                DataCmd2.Parameters.AddWithValue("?", byte_r)
                DataCmd2.Parameters.AddWithValue("?", byte_g)
                DataCmd2.Parameters.AddWithValue("?", byte_b)
                DataCmd2.Parameters.AddWithValue("?", primary_key)
                ' Passed as an integer and compared with double_Zeilenposition, where the font
                ' handler passes a Double.
                DataCmd2.Parameters.AddWithValue("?", int_zeilenposition)
                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                'What are the the chances to create a save
                gm_bool_workHasChanged = True
                MenuItemSave.Enabled = True
                Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                DataCon2.Close()
            Catch excep As Exception
                DataCon2.Close()
                gm_logFile.WriteLine(DateTime.UtcNow.ToString & "ItemFontColourField | Error while updating the database tblFeldinhalt : " & excep.Message)
            End Try
        End If
    End Sub

    Private Sub ItemSchriftfarbeSpalte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSchriftfarbeSpalte.Click
        'Variables
        Dim color_slot As New ColorDialog
        Dim byte_r As Byte  'red value for the color
        Dim byte_g As Byte  'green value for the color
        Dim byte_b As Byte  'blue value for the color
        ' A control belongs to the slot when its first seven characters equal "txt" plus
        ' characters 4-7 of the active control's name. The active control matches itself.
        Dim primary_key As Integer  'Primary Key of both tabls tblFeldinhalt and tblSlot
        'Start
        'primary key for tblFeldinhalt and tblSlot
        primary_key = getPrimaryKey(Mid(Me.ActiveControl.Name, 6, 2))
        'Show dialog
        If color_slot.ShowDialog = DialogResult.OK Then
            '5 textboxes in the slot will be changed by the dialog
            'All controls
            For Each textboxes As Object In Me.Controls
                'If slot then
                If Mid(textboxes.Name, 1, 7) = "txt" & Mid(Me.ActiveControl.Name, 4, 4) Then
                    'Which slot textbox in the form
                    textboxes.ForeColor = color_slot.Color
                End If
            Next
            'Variables for the update in the SLC
            byte_r = color_slot.Color.R
            byte_g = color_slot.Color.G
            byte_b = color_slot.Color.B

            'DB Update tblFeldinhalt
            Try
                DataCmd2.Parameters.Clear()
                ' Every tblFeldinhalt row of this slot gets the colour.
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET byte_SchriftfarbeR = ? , byte_SchriftfarbeG = ?, byte_SchriftfarbeB = ? WHERE iidSlot = ?"
                DataCmd2.Parameters.AddWithValue("?", byte_r)
                DataCmd2.Parameters.AddWithValue("?", byte_g)
                DataCmd2.Parameters.AddWithValue("?", byte_b)
                DataCmd2.Parameters.AddWithValue("?", primary_key)
                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                'What are the the chances to create a save
                gm_bool_workHasChanged = True
                MenuItemSave.Enabled = True
                Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                DataCon2.Close()
            Catch ex As Exception
                DataCon2.Close()
                ' Errors in this handler are shown in a message box instead of being written to
                ' the log.
                MessageBox.Show("UpdateSlotCotctrol | Fehler beim Update von tblSlot : " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Every TextBox on the form gets the colour, but in the file only slots on page gm_int_page
    ''' are updated.
    ''' </summary>
    Private Sub gm_ItemSchriftfarbePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gm_ItemSchriftfarbePage.Click
        'Variables
        Dim arr_primaryKeys As New ArrayList   'array with the primary keys of the page
        Dim color_page As New ColorDialog
        Dim byte_r As Byte  'red value for the color
        Dim byte_g As Byte  'green value for the color
        Dim byte_b As Byte  'blue value for the color
        Dim reader As OleDbDataReader   'Data reader for reading the primaryKeys
        Dim primary_key As Integer  'Primary Key of both tabls tblFeldinhalt and tblSlot - Reading from DataReader
        Dim element_pk As Object    'Variable for primary key - FOR schleife
        'Start
        'Show dialog
        If color_page.ShowDialog = DialogResult.OK Then
            'All textboxes on the page will be changed by the dialog
            'All controls
            For Each textboxes As Object In Me.Controls
                'If textboxes
                If textboxes.GetType.Name = "TextBox" Then
                    'Which textbox in the form
                    textboxes.ForeColor = color_page.Color
                End If
            Next
            'Variables for the update in the SLC
            byte_r = color_page.Color.R
            byte_g = color_page.Color.G
            byte_b = color_page.Color.B

            'primary keys necessarry per page from database SLC
            DataCmd2.Parameters.Clear()
            DataCmd2.CommandText = "SELECT iidSlot FROM tblSlot WHERE tblSlot.int16_pageNumber = ?"
            ' CInt widens the Int16 page number for the parameter.
            DataCmd2.Parameters.AddWithValue("?", CInt(gm_int_page))
            Try
                'OPEN connection
                DataCon2.Open()
                'DataReader
                reader = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)
                While reader.Read
                    'Initialisierung:
                    primary_key = 0
                    'read field:
                    primary_key = reader.GetInt32(0)
                    'insert into ArrayList primar_key
                    arr_primaryKeys.Add(primary_key)
                End While
                'Close connection
                DataCon2.Close()
            Catch excep As Exception
                'something failed - close connection
                DataCon2.Close()
                ' If reading fails, the list stays empty or partial and only the keys it holds are
                ' updated below.
                MessageBox.Show("ItemFontColourPage | Fehler beim Lesen der Primary Keys : " & excep.Message)
            End Try
            'All primary keys in database SLC will be updated
            For Each element_pk In arr_primaryKeys
                ' Each key gets its own open, update and close. A failing key is reported and the
                ' loop goes on with the next one.
                DataCmd2.Parameters.Clear()
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET byte_SchriftfarbeR = ? , byte_SchriftfarbeG = ?, byte_SchriftfarbeB = ? WHERE iidSlot = ?"
                DataCmd2.Parameters.AddWithValue("?", byte_r)
                DataCmd2.Parameters.AddWithValue("?", byte_g)
                DataCmd2.Parameters.AddWithValue("?", byte_b)
                DataCmd2.Parameters.AddWithValue("?", element_pk)
                Try
                    'open connection
                    DataCon2.Open()
                    'execute non query
                    DataCmd2.ExecuteNonQuery()
                    'What are the the chances to create a save
                    gm_bool_workHasChanged = True
                    MenuItemSave.Enabled = True
                    Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                    'close connection
                    DataCon2.Close()
                Catch excep As Exception
                    DataCon2.Close()
                    MessageBox.Show("ItemFontColourPage | Fehler beim Update von tblFeldinhalt : " & excep.Message)
                End Try
            Next
        End If
    End Sub

    Private Sub ItemSchriftfarbeFormular_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSchriftfarbeFormular.Click
        'Variables
        Dim color_form As New ColorDialog
        Dim byte_r As Byte  'red value for the color
        Dim byte_g As Byte  'green value for the color
        Dim byte_b As Byte  'blue value for the color
        'Start
        'Show dialog
        If color_form.ShowDialog = DialogResult.OK Then
            'All textboxes in the form will be changed by the dialog
            'All controls
            For Each textboxes As Object In Me.Controls
                'If Element in Controls = Textbox then
                If textboxes.GetType.Name = "TextBox" Then
                    'Which textbox in the form

                    textboxes.ForeColor = color_form.Color
                End If
            Next
            'Variables for the update in the SLC
            byte_r = color_form.Color.R
            byte_g = color_form.Color.G
            byte_b = color_form.Color.B

            'DB Update tblFeldinhalt
            Try
                DataCmd2.Parameters.Clear()
                ' With no WHERE clause, every row in tblFeldinhalt gets the colour.
                DataCmd2.CommandText = "UPDATE tblFeldinhalt SET byte_SchriftfarbeR = ? , byte_SchriftfarbeG = ?, byte_SchriftfarbeB = ?"
                DataCmd2.Parameters.AddWithValue("?", byte_r)
                DataCmd2.Parameters.AddWithValue("?", byte_g)
                DataCmd2.Parameters.AddWithValue("?", byte_b)
                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                'What are the the chances to create a save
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

#End Region


End Class
