' Keeps the print form's interface text and its 28 slot combo boxes in step with an OleDb
' database. Language and separator settings are written to tblInfo. The current language, held in
' gm_str_Language, selects the menu captions from tblLanguage and the module-type entries from
' tblModultyp that fill every combo box. Slots are stored in tblSlot by a running position, and
' each page owns 28 consecutive positions, so a page switch clears the boxes and reloads each slot
' from its row, while a user's choice is written back to the row for the current page. Language
' and module-type queries use frmStart's shared DataCon/DataCmd pair, slot queries use
' DataCon2/DataCmd2, and every database failure is logged to gm_logFile rather than raised.
Imports System.Drawing.Printing
Imports System.Data
Imports System.Drawing
Imports System.Data.sqlTypes
Imports TMGDevelopment.PrintForm

Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form

#Region "language-files"

    ''' <summary>
    ''' Stores the chosen language name in str_actualLanguage. The UPDATE has no WHERE clause, so it
    ''' writes every row of tblInfo. Single quotes are doubled so the value stays one SQL string
    ''' literal: a name typed as it's is sent as 'it''s'.
    ''' </summary>
    Sub UpdateLanguage(ByVal str_newLanguage As String)

        frmStart.DataCmd.CommandText = "UPDATE tblInfo SET str_actualLanguage = '" + Replace(str_newLanguage, "'", "''") + "'"

        Try
            ' The shared frmStart connection is opened only for this statement and closed right
            ' after. Opening an OleDbConnection that is already open throws, so each caller of the
            ' pair must leave it closed.
            frmStart.DataCon.Open()
            frmStart.DataCmd.ExecuteNonQuery()
            frmStart.DataCon.Close()

        Catch ex As Exception
            ' This Close covers the case where Open succeeded but ExecuteNonQuery failed. The
            ' error is only logged with a UTC timestamp, so the caller is not told that the
            ' language was not saved.
            frmStart.DataCon.Close()
            gm_logFile.WriteLine(DateTime.UtcNow.ToString() + " : DB-error | UpdateLanguage | eror-message = " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as UpdateLanguage, applied to the str_separator column of every tblInfo row,
    ''' with the same doubling of single quotes.
    ''' </summary>
    Sub UpdateSeparator(ByVal str_newSeparator As String)

        frmStart.DataCmd.CommandText = "UPDATE tblInfo SET str_separator = '" + Replace(str_newSeparator, "'", "''") + "'"

        Try
            frmStart.DataCon.Open()
            frmStart.DataCmd.ExecuteNonQuery()
            frmStart.DataCon.Close()

        Catch ex As Exception
            frmStart.DataCon.Close()
            gm_logFile.WriteLine(DateTime.UtcNow.ToString() + " : DB-error | UpdateSeparator | eror-message = " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Appends every module-type name for the current language to all 28 slot combo boxes. Items
    ''' are only added, never removed, so calling this twice without remove_MenueItems in between
    ''' lists each type twice.
    ''' </summary>
    Sub read_ModulTypeMenueItems(ByVal str_language As String)

        Try

            ' The language filter comes from gm_str_Language. The join through iidLanguage keeps
            ' only the tblModultyp rows tied to that language, and int_Sortieren fixes the order
            ' in which the names appear in the lists.
            frmStart.DataCmd.CommandText = "SELECT str_Modultyp FROM tblLanguage INNER JOIN tblModultyp ON tblModultyp.iidLanguage = tblLanguage.iidLanguage WHERE str_Language = '" + Replace(gm_str_Language, "'", "''") + "' ORDER BY tblModultyp.int_Sortieren"

            frmStart.DataCon.Open()

            ' CloseConnection ties the connection to the reader, so the reader's Close after the
            ' loop also closes frmStart.DataCon.
            Dim ModulTypeMenueItemsFromDB As OleDb.OleDbDataReader = frmStart.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)

            ' Each row yields one name, which is added once to each box. All 28 lists therefore
            ' end up with identical content and order: with three types for the language, every
            ' box gets the same three entries.
            While ModulTypeMenueItemsFromDB.Read()
                ddlSp01.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp02.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp03.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp04.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp05.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp06.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp07.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp08.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp09.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp10.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp11.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp12.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp13.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp14.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp15.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp16.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp17.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp18.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp19.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp20.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp21.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp22.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp23.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp24.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp25.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp26.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp27.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))
                ddlSp28.Items.Add(ModulTypeMenueItemsFromDB.GetString(0))

            End While

            ModulTypeMenueItemsFromDB.Close()

        Catch ex As Exception
            ' Closing here releases frmStart's shared connection when Open or the read failed.
            ' Boxes filled before the error keep their partial lists.
            frmStart.DataCon.Close()
            gm_logFile.WriteLine(DateTime.UtcNow.ToString() + " : SLCDB database error | Error by reading the modul types | message = " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the tblLanguage row for gm_str_Language and copies its columns into menu captions and
    ''' several global strings. Only the first matching row is used, and if none matches nothing
    ''' changes. A NULL column leaves its caption or global at the previous value, so a language
    ''' with gaps keeps the earlier language's text in those places.
    ''' </summary>
    Sub write_MenueItemsToTheObjects(ByVal str_language As String)

        Try

            ' The column order here fixes the reader indexes used below, from 0 for str_ItemDatei
            ' up to 39 for str_version_Slot. Inserting a column anywhere but the end shifts every
            ' later index.
            frmStart.DataCmd.CommandText = "SELECT str_ItemDatei, str_MenuItemOpenFile, str_MenuItemSave, str_MenuItemSaveAs, str_MenuItemClose, str_ItemSeiteeinrichten, str_ItemVorschau, str_ItemDrucken, str_ItemBeenden, str_ItemFormat, str_ItemSchriftart, str_ItemSchriftartFeld, str_ItemSchriftartSpalte, str_ItemSchriftartFormular, str_ItemSchriftfarbe, str_ItemSchriftfarbeFeld, str_ItemSchriftfarbeSpalte, str_ItemSchriftfarbeFormular, str_ItemLinienfarbe, str_ItemLinienfarbeoberhalb, str_ItemLinienfarbeunterhalb, str_ItemLinienfarbeSpalte, str_ItemLinienfarbeFormular, str_ItemMehrzeilig, str_ItemMehrzeiligFeld, str_ItemMehrzeiligSpalte, str_ItemMehrzeiligFormular, str_ItemRand, str_ItemInfo, str_version_DB, str_street, str_commune, str_country, str_closebutton, str_ItemLanguage, str_ItemSchriftartPage, str_ItemSchriftfarbePage, str_ItemLinienfarbePage, str_ItemMehrzeiligPage, str_version_Slot FROM tblLanguage WHERE str_Language = '" + Replace(gm_str_Language, "'", "''") + "'"

            frmStart.DataCon.Open()

            Dim MenueItemsFromDB As OleDb.OleDbDataReader = frmStart.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)

            ' Read returns False when the language has no row, which skips all assignments.
            If MenueItemsFromDB.Read() = True Then

                ' The empty Then branches are the NULL case. GetString throws on a DBNull value,
                ' so each read is guarded by its own test.
                If MenueItemsFromDB.IsDBNull(0) = True Then
                Else
                    ItemDatei.Text = MenueItemsFromDB.GetString(0)
                End If

                If MenueItemsFromDB.IsDBNull(1) = True Then

                Else
                    MenuItemOpenFile.Text = MenueItemsFromDB.GetString(1)
                End If
                If MenueItemsFromDB.IsDBNull(2) = True Then
                Else
                    MenuItemSave.Text = MenueItemsFromDB.GetString(2)
                End If

                If MenueItemsFromDB.IsDBNull(4) = True Then
                Else
                    MenuItemClose.Text = MenueItemsFromDB.GetString(4)
                End If

                If MenueItemsFromDB.IsDBNull(5) = True Then
                Else
                    ItemSeiteeinrichten.Text = MenueItemsFromDB.GetString(5)
                End If

                If MenueItemsFromDB.IsDBNull(6) = True Then
                Else
                    ItemVorschau.Text = MenueItemsFromDB.GetString(6)
                End If

                If MenueItemsFromDB.IsDBNull(7) = True Then
                Else
                    ItemDrucken.Text = MenueItemsFromDB.GetString(7)
                End If

                If MenueItemsFromDB.IsDBNull(8) = True Then
                Else
                    ItemBeenden.Text = MenueItemsFromDB.GetString(8)
                End If

                If MenueItemsFromDB.IsDBNull(9) = True Then
                Else
                    ItemFormat.Text = MenueItemsFromDB.GetString(9)
                End If

                If MenueItemsFromDB.IsDBNull(10) = True Then
                Else
                    ItemSchriftart.Text = MenueItemsFromDB.GetString(10)
                End If
                If MenueItemsFromDB.IsDBNull(11) = True Then
                Else
                    ItemSchriftartFeld.Text = MenueItemsFromDB.GetString(11)
                End If
                If MenueItemsFromDB.IsDBNull(12) = True Then
                Else
                    ItemSchriftartSpalte.Text = MenueItemsFromDB.GetString(12)
                End If
                If MenueItemsFromDB.IsDBNull(13) = True Then
                Else
                    ItemSchriftartFormular.Text = MenueItemsFromDB.GetString(13)
                End If

                If MenueItemsFromDB.IsDBNull(14) = True Then
                Else
                    ItemSchriftfarbe.Text = MenueItemsFromDB.GetString(14)
                End If
                If MenueItemsFromDB.IsDBNull(15) = True Then
                Else
                    ItemSchriftfarbeFeld.Text = MenueItemsFromDB.GetString(15)
                End If
                If MenueItemsFromDB.IsDBNull(16) = True Then
                Else
                    ItemSchriftfarbeSpalte.Text = MenueItemsFromDB.GetString(16)
                End If
                If MenueItemsFromDB.IsDBNull(17) = True Then
                Else
                    ItemSchriftfarbeFormular.Text = MenueItemsFromDB.GetString(17)
                End If


                If MenueItemsFromDB.IsDBNull(18) = True Then
                Else
                    ItemLinienfarbe.Text = MenueItemsFromDB.GetString(18)
                End If

                If MenueItemsFromDB.IsDBNull(19) = True Then
                Else
                    ItemLinienfarbeoberhalb.Text = MenueItemsFromDB.GetString(19)
                End If

                If MenueItemsFromDB.IsDBNull(20) = True Then
                Else
                    ItemLinienfarbeunterhalb.Text = MenueItemsFromDB.GetString(20)
                End If
                If MenueItemsFromDB.IsDBNull(21) = True Then
                Else
                    ItemLinienfarbeSpalte.Text = MenueItemsFromDB.GetString(21)
                End If
                If MenueItemsFromDB.IsDBNull(22) = True Then
                Else
                    ItemLinienfarbeFormular.Text = MenueItemsFromDB.GetString(22)
                End If

                If MenueItemsFromDB.IsDBNull(23) = True Then
                Else
                    ItemMehrzeilig.Text = MenueItemsFromDB.GetString(23)
                End If
                If MenueItemsFromDB.IsDBNull(24) = True Then
                Else
                    ItemMehrzeiligFeld.Text = MenueItemsFromDB.GetString(24)
                End If
                If MenueItemsFromDB.IsDBNull(25) = True Then
                Else
                    ItemMehrzeiligSpalte.Text = MenueItemsFromDB.GetString(25)
                End If
                If MenueItemsFromDB.IsDBNull(26) = True Then
                Else
                    ItemMehrzeiligFormular.Text = MenueItemsFromDB.GetString(26)
                End If
                If MenueItemsFromDB.IsDBNull(27) = True Then
                Else
                    ItemRand.Text = MenueItemsFromDB.GetString(27)
                End If
                If MenueItemsFromDB.IsDBNull(28) = True Then
                Else
                    ItemInfo.Text = MenueItemsFromDB.GetString(28)
                End If
                ' Columns 29 to 33 fill globals rather than controls of this form.
                If MenueItemsFromDB.IsDBNull(29) = True Then
                Else
                    gm_str_versionText_DB = MenueItemsFromDB.GetString(29)
                End If

                If MenueItemsFromDB.IsDBNull(30) = True Then
                Else
                    gm_str_street = MenueItemsFromDB.GetString(30)
                End If

                If MenueItemsFromDB.IsDBNull(31) = True Then
                Else
                    gm_str_commune = MenueItemsFromDB.GetString(31)
                End If

                If MenueItemsFromDB.IsDBNull(32) = True Then
                Else
                    gm_str_country = MenueItemsFromDB.GetString(32)
                End If

                If MenueItemsFromDB.IsDBNull(33) = True Then
                Else
                    gm_str_closebutton = MenueItemsFromDB.GetString(33)
                End If

                If MenueItemsFromDB.IsDBNull(34) = True Then

                Else
                    MenuItemLanguage.Text = MenueItemsFromDB.GetString(34)
                End If

                ' Columns 35 to 38 set the Text of the gm_-prefixed items rather than this form's
                ' own menu fields.
                If MenueItemsFromDB.IsDBNull(35) = True Then

                Else
                    gm_ItemSchriftartPage.Text = MenueItemsFromDB.GetString(35)
                End If

                If MenueItemsFromDB.IsDBNull(36) = True Then

                Else
                    gm_ItemSchriftfarbePage.Text = MenueItemsFromDB.GetString(36)
                End If

                If MenueItemsFromDB.IsDBNull(37) = True Then

                Else
                    gm_ItemLinienfarbePage.Text = MenueItemsFromDB.GetString(37)
                End If

                If MenueItemsFromDB.IsDBNull(38) = True Then

                Else
                    gm_ItemMehrzeiligPage.Text = MenueItemsFromDB.GetString(38)
                End If

                ' The last column is again a global, read from str_version_Slot.
                If MenueItemsFromDB.IsDBNull(39) = True Then

                Else
                    gm_str_versionText_slot = MenueItemsFromDB.GetString(39)
                End If

            End If

            ' Because of CloseConnection, closing the reader also closes frmStart.DataCon.
            MenueItemsFromDB.Close()

        Catch ex As Exception
            ' On failure the captions already set keep their new text, and the rest keep the old
            ' text.
            frmStart.DataCon.Close()
            gm_logFile.WriteLine(DateTime.UtcNow.ToString() + " : SLCDB data-base error | by reading the language dependet menue-strings | message = " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Empties the item lists of all 28 combo boxes but leaves their Text alone; remove_TheLabels
    ''' resets the Text. Call this before read_ModulTypeMenueItems when the language changes, so the
    ''' lists are not doubled.
    ''' </summary>
    Sub remove_MenueItems()

        ddlSp01.Items.Clear()
        ddlSp02.Items.Clear()
        ddlSp03.Items.Clear()
        ddlSp04.Items.Clear()
        ddlSp05.Items.Clear()
        ddlSp06.Items.Clear()
        ddlSp07.Items.Clear()
        ddlSp08.Items.Clear()
        ddlSp09.Items.Clear()
        ddlSp10.Items.Clear()
        ddlSp11.Items.Clear()
        ddlSp12.Items.Clear()
        ddlSp13.Items.Clear()
        ddlSp14.Items.Clear()
        ddlSp15.Items.Clear()
        ddlSp16.Items.Clear()
        ddlSp17.Items.Clear()
        ddlSp18.Items.Clear()
        ddlSp19.Items.Clear()
        ddlSp20.Items.Clear()
        ddlSp21.Items.Clear()
        ddlSp22.Items.Clear()
        ddlSp23.Items.Clear()
        ddlSp24.Items.Clear()
        ddlSp25.Items.Clear()
        ddlSp26.Items.Clear()
        ddlSp27.Items.Clear()
        ddlSp28.Items.Clear()

    End Sub

    ''' <summary>
    ''' Goes through the 28 slot combo boxes in order from 01 to 28. For each box it sets the focus,
    ''' passes the box to remove_Control, and then clears its Text. Because the Text is cleared
    ''' last, each box still shows its previous selection when remove_Control is called.
    ''' </summary>
    Sub remove_TheLabels()

        ddlSp01.Focus()
        remove_Control(ddlSp01)
        ddlSp01.Text = ""

        ddlSp02.Focus()
        remove_Control(ddlSp02)
        ddlSp02.Text = ""

        ddlSp03.Focus()
        remove_Control(ddlSp03)
        ddlSp03.Text = ""

        ddlSp04.Focus()
        remove_Control(ddlSp04)
        ddlSp04.Text = ""

        ddlSp05.Focus()
        remove_Control(ddlSp05)
        ddlSp05.Text = ""

        ddlSp06.Focus()
        remove_Control(ddlSp06)
        ddlSp06.Text = ""

        ddlSp07.Focus()
        remove_Control(ddlSp07)
        ddlSp07.Text = ""

        ddlSp08.Focus()
        remove_Control(ddlSp08)
        ddlSp08.Text = ""

        ddlSp09.Focus()
        remove_Control(ddlSp09)
        ddlSp09.Text = ""

        ddlSp10.Focus()
        remove_Control(ddlSp10)
        ddlSp10.Text = ""

        ddlSp11.Focus()
        remove_Control(ddlSp11)
        ddlSp11.Text = ""

        ddlSp12.Focus()
        remove_Control(ddlSp12)
        ddlSp12.Text = ""

        ddlSp13.Focus()
        remove_Control(ddlSp13)
        ddlSp13.Text = ""

        ddlSp14.Focus()
        remove_Control(ddlSp14)
        ddlSp14.Text = ""

        ddlSp15.Focus()
        remove_Control(ddlSp15)
        ddlSp15.Text = ""

        ddlSp16.Focus()
        remove_Control(ddlSp16)
        ddlSp16.Text = ""

        ddlSp17.Focus()
        remove_Control(ddlSp17)
        ddlSp17.Text = ""

        ddlSp18.Focus()
        remove_Control(ddlSp18)
        ddlSp18.Text = ""

        ddlSp19.Focus()
        remove_Control(ddlSp19)
        ddlSp19.Text = ""

        ddlSp20.Focus()
        remove_Control(ddlSp20)
        ddlSp20.Text = ""

        ddlSp21.Focus()
        remove_Control(ddlSp21)
        ddlSp21.Text = ""

        ddlSp22.Focus()
        remove_Control(ddlSp22)
        ddlSp22.Text = ""

        ddlSp23.Focus()
        remove_Control(ddlSp23)
        ddlSp23.Text = ""

        ddlSp24.Focus()
        remove_Control(ddlSp24)
        ddlSp24.Text = ""


        ddlSp25.Focus()
        remove_Control(ddlSp25)
        ddlSp25.Text = ""

        ddlSp26.Focus()
        remove_Control(ddlSp26)
        ddlSp26.Text = ""

        ddlSp27.Focus()
        remove_Control(ddlSp27)
        ddlSp27.Text = ""

        ddlSp28.Focus()
        remove_Control(ddlSp28)
        ddlSp28.Text = ""

    End Sub

    ''' <summary>
    ''' Shows page int16_pageNumber. Every slot is cleared first, then each slot index from 0 to 27
    ''' is reloaded from tblSlot for that page. A slot without a row stays empty, because its box
    ''' was cleared before the reload.
    ''' </summary>
    Private Sub frm_showAnotherPage(ByVal int16_pageNumber As Int16)

        remove_TheLabels()

        For i As Integer = 0 To 27
            upDateComboBoxFromTable(i, int16_pageNumber)
        Next

        ' Each slot box received focus during remove_TheLabels. Moving focus to the hidden label
        ' leaves none of them focused after the reload.
        Label_hiddenForFocus.Focus()

        ' Both flags are reset only after all 28 slots are reloaded, so they are False whenever
        ' this returns.
        gm_bool_newPage = False
        gm_bool_newDB = False

    End Sub

    ''' <summary>
    ''' Loads one slot from tblSlot and shows its module type in the box named by that row. Slot
    ''' indexes are 0-based, pages are 1-based, and each page owns 28 positions.
    ''' </summary>
    Sub upDateComboBoxFromTable(ByVal int32_slot As Integer, ByVal int16_PageNumber As Int16)

        ' Worked example: page 1, slot 0 gives position 1. Page 2, slot 0 gives ((2-1)*28)+0+1 =
        ' 29, and page 2, slot 27 gives 56.
        Dim int_calcPosition As Integer = ((int16_PageNumber - 1) * 28) + int32_slot + 1

        Dim DBReader As OleDb.OleDbDataReader

        Dim str_moduleName As String = ""
        Dim str_SPName As String = ""

        Try
            ' The position is numeric, so it is inserted without quotes, and CStr yields plain
            ' digits for it.
            DataCmd2.CommandText = "SELECT str_Modultyp, str_AuswahlName FROM tblSlot WHERE longint_position = " + CStr(int_calcPosition) + ""

            DataCon2.Open()
            DBReader = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)

            ' Only the first row at this position is used.
            If DBReader.Read() = True Then

                ' A NULL module type is shown as "-", so a slot that has a row still displays
                ' something.
                If DBReader.IsDBNull(0) = True Then
                    str_moduleName = "-"
                Else
                    str_moduleName = DBReader.GetString(0)
                End If

                ' A NULL name leaves str_SPName empty, as does a missing row. An empty name
                ' matches none of the branches below, so no box is changed.
                If DBReader.IsDBNull(1) = True Then

                Else
                    str_SPName = DBReader.GetString(1)
                End If

            End If

            ' Because of CloseConnection, the reader's Close also closes DataCon2.
            DBReader.Close()

        Catch ex As Exception
            ' After an error the locals keep their empty defaults, so the branches below do
            ' nothing for this slot.
            DataCon2.Close()
            gm_logFile.WriteLine(DateTime.UtcNow.ToString() + " : data-base error | by reading the Modultype : " + ex.Message)
        End Try

        ' The stored str_AuswahlName, not the slot index, picks the target box, so a row can fill
        ' any of the 28 boxes. The name must match the control name exactly, including the
        ' two-digit number. The matched box gets the module text and is passed to
        ' add_NewControlFromSCLslot.
        If str_SPName = "ddlSp01" Then
            ddlSp01.Text = str_moduleName
            add_NewControlFromSCLslot(ddlSp01)
        End If
        If str_SPName = "ddlSp02" Then
            ddlSp02.Text = str_moduleName
            add_NewControlFromSCLslot(ddlSp02)
        End If
        If str_SPName = "ddlSp03" Then
            ddlSp03.Text = str_moduleName
            add_NewControlFromSCLslot(ddlSp03)
        End If
        If str_SPName = "ddlSp04" Then
            ddlSp04.Text = str_moduleName
            add_NewControlFromSCLslot(ddlSp04)
        End If
        If str_SPName = "ddlSp05" Then
            ddlSp05.Text = str_moduleName
            add_NewControlFromSCLslot(ddlSp05)
        End If
        If str_SPName = "ddlSp06" Then
            ddlSp06.Text = str_moduleName
            add_NewControlFromSCLslot(ddlSp06)
        End If
        If str_SPName = "ddlSp07" Then
            ddlSp07.Text = str_moduleName
            add_NewControlFromSCLslot(ddlSp07)
        End If
        ' From ddlSp08 on, add_NewControlFromSCLslot runs before the Text is set. This is the
        ' reverse of ddlSp01 to ddlSp07, so during that call these boxes still show their earlier
        ' text.
        If str_SPName = "ddlSp08" Then
            add_NewControlFromSCLslot(ddlSp08)
            ddlSp08.Text = str_moduleName
        End If
        If str_SPName = "ddlSp09" Then
            add_NewControlFromSCLslot(ddlSp09)
            ddlSp09.Text = str_moduleName
        End If
        If str_SPName = "ddlSp10" Then
            add_NewControlFromSCLslot(ddlSp10)
            ddlSp10.Text = str_moduleName
        End If
        If str_SPName = "ddlSp11" Then
            add_NewControlFromSCLslot(ddlSp11)
            ddlSp11.Text = str_moduleName
        End If
        If str_SPName = "ddlSp12" Then
            add_NewControlFromSCLslot(ddlSp12)
            ddlSp12.Text = str_moduleName
        End If
        If str_SPName = "ddlSp13" Then
            add_NewControlFromSCLslot(ddlSp13)
            ddlSp13.Text = str_moduleName
        End If
        If str_SPName = "ddlSp14" Then
            add_NewControlFromSCLslot(ddlSp14)
            ddlSp14.Text = str_moduleName
        End If
        If str_SPName = "ddlSp15" Then
            add_NewControlFromSCLslot(ddlSp15)
            ddlSp15.Text = str_moduleName
        End If
        If str_SPName = "ddlSp16" Then
            add_NewControlFromSCLslot(ddlSp16)
            ddlSp16.Text = str_moduleName
        End If
        If str_SPName = "ddlSp17" Then
            add_NewControlFromSCLslot(ddlSp17)
            ddlSp17.Text = str_moduleName
        End If
        If str_SPName = "ddlSp18" Then
            add_NewControlFromSCLslot(ddlSp18)
            ddlSp18.Text = str_moduleName
        End If
        If str_SPName = "ddlSp19" Then
            add_NewControlFromSCLslot(ddlSp19)
            ddlSp19.Text = str_moduleName
        End If
        If str_SPName = "ddlSp20" Then
            add_NewControlFromSCLslot(ddlSp20)
            ddlSp20.Text = str_moduleName
        End If
        If str_SPName = "ddlSp21" Then
            add_NewControlFromSCLslot(ddlSp21)
            ddlSp21.Text = str_moduleName
        End If
        If str_SPName = "ddlSp22" Then
            add_NewControlFromSCLslot(ddlSp22)
            ddlSp22.Text = str_moduleName
        End If
        If str_SPName = "ddlSp23" Then
            add_NewControlFromSCLslot(ddlSp23)
            ddlSp23.Text = str_moduleName
        End If
        If str_SPName = "ddlSp24" Then
            add_NewControlFromSCLslot(ddlSp24)
            ddlSp24.Text = str_moduleName
        End If

        If str_SPName = "ddlSp25" Then
            add_NewControlFromSCLslot(ddlSp25)
            ddlSp25.Text = str_moduleName
        End If
        If str_SPName = "ddlSp26" Then
            add_NewControlFromSCLslot(ddlSp26)
            ddlSp26.Text = str_moduleName
        End If
        If str_SPName = "ddlSp27" Then
            add_NewControlFromSCLslot(ddlSp27)
            ddlSp27.Text = str_moduleName
        End If
        If str_SPName = "ddlSp28" Then
            add_NewControlFromSCLslot(ddlSp28)
            ddlSp28.Text = str_moduleName
        End If

    End Sub

    ''' <summary>
    ''' Saves one slot after a module type is chosen in ddlAuswahl. It first looks up the offset
    ''' stored for that type and language. It then updates the slot's row for the current page with
    ''' the type, the offset, the box's Left and the box's name, and marks the form as changed.
    ''' </summary>
    Public Sub updateSlotControl(ByVal ddlAuswahl As System.Windows.Forms.ComboBox)

        ' The offset starts as the box's Top. It keeps that value if no module type matches the
        ' box's text or if the lookup fails, and the box's own position is then what gets saved.
        Dim dbl_Offset As Double = ddlAuswahl.Top
        Dim int_Left As Integer = ddlAuswahl.Left
        Dim int_position As Integer
        Dim str_AuswahlName As String = ddlAuswahl.Name

        Dim DBRead As OleDb.OleDbDataReader

        Try
            ' The join through iidLanguage keeps only the current language's module types, so the
            ' offset comes from the entry whose name equals the box text.
            frmStart.DataCmd.CommandText = "SELECT double_Offset FROM tblLanguage INNER JOIN tblModultyp ON tblModultyp.iidLanguage = tblLanguage.iidLanguage WHERE str_Language = '" + Replace(gm_str_Language, "'", "''") + "' AND tblModultyp.str_Modultyp = '" + Replace(ddlAuswahl.Text, "'", "''") + "'"

            frmStart.DataCon.Open()

            DBRead = frmStart.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)

            ' If several rows match, the last one read wins.
            While DBRead.Read()
                dbl_Offset = DBRead.GetDouble(0)
            End While

            DBRead.Close()
            frmStart.DataCon.Close()

        Catch ex As Exception
            frmStart.DataCon.Close()
            gm_logFile.WriteLine(DateTime.UtcNow.ToString() + " : UpdateSlotControl | Fehler beim Lesen in tblModultyp für : " + ex.Message)
        End Try

        ' The slot number comes from the control name, starting at index 5, so "ddlSp07" gives 7.
        ' On page 3 that is 28*(3-1)+7 = 63, the same position that upDateComboBoxFromTable
        ' computes for slot index 6 on page 3 (56+6+1). Parse is outside the Try, so a name that
        ' does not end in digits after five characters raises to the caller.
        int_position = (28) * (gm_int_page - 1) + Integer.Parse(ddlAuswahl.Name.Substring(5))

        ' InvariantCulture keeps a dot as the decimal separator, so an offset of 12.5 is written
        ' as 12.5 even under a locale that prints 12,5, which would split the SQL value. If no row
        ' has this position, the UPDATE changes nothing and still counts as success.
        DataCmd2.CommandText = "UPDATE tblSlot SET str_Modultyp = '" + Replace(ddlAuswahl.Text, "'", "''") + "' , double_Offset = " + dbl_Offset.ToString(System.Globalization.CultureInfo.InvariantCulture) + " , lint_AuswahlLeft = " + CStr(int_Left) + " , str_AuswahlName = '" + Replace(str_AuswahlName, "'", "''") + "' WHERE tblSlot.longint_Position = " + CStr(int_position) + ""

        Try
            DataCon2.Open()
            DataCmd2.ExecuteNonQuery()
            ' The changed flag, the enabled Save item and the asterisk in the title are set only
            ' when the UPDATE ran without an exception.
            gm_bool_workHasChanged = True
            MenuItemSave.Enabled = True

            Me.Text = "S-LabelCreator (DB - " + gm_str_fileTargetName + "*)"

            DataCon2.Close()

        Catch ex As Exception
            ' On failure the form stays unmarked, so the slot box shows a choice that the database
            ' does not hold.
            DataCon2.Close()
            gm_logFile.WriteLine(DateTime.UtcNow.ToString() + " : DB-Fehler | UpdateSlotControl | der Werte : " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the iidSlot of the row whose str_Position text equals the argument. If no row
    ''' matches or the query fails, the result is 0; if several rows match, the last one read is
    ''' returned.
    ''' </summary>
    Public Function getPrimaryKey(ByVal str_Position As String) As Integer

        Dim int_slotID As Integer = 0

        Dim DBReader As OleDb.OleDbDataReader

        ' The position is compared as text here, quote-doubled like the other string values.
        DataCmd2.CommandText = "SELECT iidSlot FROM tblSlot WHERE str_Position = '" + Replace(str_Position, "'", "''") + "'"

        Try

            DataCon2.Open()
            DBReader = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)

            While DBReader.Read()
                int_slotID = DBReader.GetInt32(0)
            End While

            DataCon2.Close()

        Catch ex As Exception
            DataCon2.Close()
            gm_logFile.WriteLine(DateTime.UtcNow.ToString() + " : SCLslot | Lesen von Primary-Key aus tblSlot : " + ex.Message)
        End Try

        Return int_slotID

    End Function

    ''' <summary>
    ''' This overload matches on the numeric longint_Position, the value computed in
    ''' upDateComboBoxFromTable. Again 0 means no row or an error, and that cannot be told apart
    ''' from a stored key of 0.
    ''' </summary>
    Public Function getPrimaryKey(ByVal int32_Position As Integer) As Integer

        Dim int_slotID As Integer = 0

        Dim DBReader As OleDb.OleDbDataReader

        DataCmd2.CommandText = "SELECT iidSlot FROM tblSlot WHERE longint_Position = " + CStr(int32_Position) + ""

        Try

            DataCon2.Open()
            DBReader = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)

            ' If several rows share the position, the loop keeps the key of the last one read.
            While DBReader.Read()
                int_slotID = DBReader.GetInt32(0)
            End While

            DataCon2.Close()

        Catch ex As Exception
            DataCon2.Close()
            gm_logFile.WriteLine(DateTime.UtcNow.ToString() + " : SCLslot | Lesen von Primary-Key aus tblSlot : " + ex.Message)
        End Try


        Return int_slotID

    End Function

#End Region

End Class
