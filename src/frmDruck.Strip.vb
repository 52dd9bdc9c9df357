' Builds and removes the controls of one slot on a label-layout form. add_NewControl reads the
' chosen module type's field rows from the database. For each row it stacks a text box and a
' separator line inside a pair of white border labels, then stores the field as a new
' tblFeldinhalt row. remove_Control and remove_allControls delete these controls by matching a
' four-character code inside their names, so all of them depend on the naming scheme
' add_NewControl uses: a three-letter prefix, characters 4 to 7 of the combo box name, an
' underscore, and a suffix ending in gm_int32_unique. remove_Control also deletes the slot's
' stored field rows unless a page or database switch is flagged. getTopValue maps a zero-based
' slot number to the vertical anchor of its row.
Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ' Methode um alle Objekte des Typen label in einer comboBox zu löschen
    Sub remove_Control(ByVal ddlAuswahl As ComboBox)

        Dim objControl As Object

        ' Alle Dropdowns löschen
        Dim bool_deleted As Boolean = False
        ' Removing from Me.Controls while For Each walks it would break the enumeration. So each
        ' pass removes at most one match and leaves the For, and the While starts a fresh pass;
        ' the loop ends after a pass that finds nothing.
        While bool_deleted = False
            bool_deleted = True
            Try
                For Each objControl In Me.Controls
                    ' Characters 4 to 8 of each name are compared with characters 4 to 7 of the
                    ' active control's name plus an underscore. For example, an active control
                    ' with WXYZ at those positions matches txtWXYZ_02_S1_SLC_7 and
                    ' bolWXYZ_F1_SLC_5.
                    If Mid(objControl.Name, 4, 5) = Mid(ActiveControl.Name, 4, 4) & "_" Then
                        Me.Controls.Remove(objControl)
                        If CompilationConfiguration = "debug" Then gm_logFile.WriteLine(" Removed from the ActiveForm&database: " & objControl.Name.ToString)
                        bool_deleted = False
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' The flag was set to True at the start of the pass, so a pass that throws before
                ' removing anything ends the loop after this log entry.
                gm_logFile.WriteLine(Date.UtcNow.ToString & " : Error by deleting the data from the form" & ddlAuswahl.Name)
            End Try
        End While


        ' Bei einem Seitenwechsel nur Objekte aus dem FRM löschen
        If gm_bool_newPage = False AndAlso gm_bool_newDB = False Then
            Try
                ' The slot is found by the text from index 5 of the combo box name, compared with
                ' tblSlot.str_Position; OleDb binds the ? by position, so the parameter name is
                ' only a label.
                DataCmd2.CommandText = "DELETE FROM tblFeldinhalt WHERE iidFeldinhalt IN (SELECT iidFeldinhalt FROM tblSlot INNER JOIN tblFeldinhalt ON tblSlot.iidSlot = tblFeldinhalt.iidSlot WHERE tblSlot.str_Position = ?)"
                DataCmd2.Parameters.Clear()
                DataCmd2.Parameters.AddWithValue("@str_Position", ddlAuswahl.Name.Substring(5))
                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                ' Parameters are cleared on both the success and the failure path, so the shared
                ' DataCmd2 starts empty for its next use.
                DataCmd2.Parameters.Clear()
                DataCon2.Close()
            Catch ex As Exception
                DataCon2.Close()
                DataCmd2.Parameters.Clear()
                gm_logFile.WriteLine(Date.UtcNow.ToString & " : Error by deleting the data from the database | Object : " & ddlAuswahl.Name & " | error message = " & ex.Message)
            End Try
        End If

    End Sub

    ' Methode um alle Objekte des FRM>DB zu loeschen 
    Sub remove_allControls()

        Dim objControl As Object


        ' Uses the same one-removal-per-pass loop and name match as remove_Control, but without
        ' error handling, with unconditional logging and without touching the database.
        Dim bool_deleted As Boolean = False
        While bool_deleted = False
            bool_deleted = True
            For Each objControl In Me.Controls
                If Mid(objControl.Name, 4, 5) = Mid(ActiveControl.Name, 4, 4) & "_" Then
                    Me.Controls.Remove(objControl)
                    gm_logFile.WriteLine(" Removed from the ActiveForm : " & objControl.Name.ToString)
                    bool_deleted = False
                    Exit For
                End If
            Next
        End While

    End Sub

    ' Hier wird der Ankerpunkt für das erste Element aller Slots bestimmt
    Function getTopValue(ByVal int32_SlotNumber As Int32) As Int32

        Dim int32_Slot_Top As Int32 = 0

        ' The first row holds eight slots and the next three hold seven each, and each row is 248
        ' units below the previous one. For example, slot number 16 falls in 15 To 21 and returns
        ' 506; numbers outside 0 to 28 fall back to the first row.
        Select Case int32_SlotNumber
            Case 0 To 7 ' Slot 1 bis 8
                int32_Slot_Top = 10
            Case 8 To 14 ' Slot 9 bis 15
                int32_Slot_Top = 258
            Case 15 To 21 ' Slot 16 bis 22
                int32_Slot_Top = 506
            Case 22 To 28 ' Slot 23 bis 29
                int32_Slot_Top = 754
            Case Else ' Slot 1 bis 8
                int32_Slot_Top = 10
        End Select

        Return int32_Slot_Top

    End Function

    ' Hier wird für jeden Slot mein Objekte hinzugefügt
    Sub add_NewControl(ByVal ddlAuswahl As ComboBox)

        Dim int32_iidLanguage As Int32
        ' int32_TextPosition numbers the controls within the slot for their names, and
        ' double_TextPosition runs in step with it and is stored as double_Zeilenposition; both
        ' start at 2 and advance by 2 per field row.
        Dim int32_TextPosition As Int32 = 2
        Dim int32_IOnummer As Int32

        Dim String_SQLTextfromDB As String
        Dim String_BindName As String
        Dim String_SQLgesperrt As String = " "
        Dim str_Group As String

        Dim double_Reihenfolge As Double = 0.0
        Dim double_TextPosition As Double = 2
        ' Shared running top: the offset line and every text box and line below are placed from
        ' it, starting 25 units under the combo box.
        Dim double_Slot_Top As Double = ddlAuswahl.Top + 25

        Dim int32_SlotIndex As Int32
        Dim int32_IOoffset As Int32
        Dim bin_MehrzeilerSlot As Boolean = False

        Dim int32_currentSlotNumber As Int32
        Dim int32_SlotIDinDB As Integer

        ' first create in the lt. border and the right border
        Dim lbl_border_lt As Label = New Label
        ' Two white 40-wide labels side by side form the slot background; their frame follows the
        ' ItemRand check state, and they are sent to the back at the end.
        With lbl_border_lt
            .Top = double_Slot_Top
            .Left = ddlAuswahl.Left - 1
            .Width = 40
            .Height = 211
            .BackColor = Color.White
            .Name = "bol" & Mid(ddlAuswahl.Name, 4, 4) & "_F1_SLC_" & gm_int32_unique.ToString
            ' Incremented after every name, so no two created controls share a name, even across
            ' slots and repeated calls.
            gm_int32_unique += 1
            If ItemRand.Checked = True Then
                .BorderStyle = BorderStyle.FixedSingle
            Else
                .BorderStyle = BorderStyle.None
            End If
        End With
        Me.Controls.Add(lbl_border_lt)
        If CompilationConfiguration = "debug" Then gm_logFile.WriteLine("border_lt : " & lbl_border_lt.Name)


        Dim lbl_border_rt As Label = New Label
        With lbl_border_rt
            .Top = double_Slot_Top
            .Left = ddlAuswahl.Left - 1 + 40
            .Width = 40
            .Height = 211
            .BackColor = Color.White
            .Name = "bor" & Mid(ddlAuswahl.Name, 4, 4) & "_F1_SLC_" & gm_int32_unique.ToString
            gm_int32_unique += 1
            If ItemRand.Checked = True Then
                .BorderStyle = BorderStyle.FixedSingle
            Else
                .BorderStyle = BorderStyle.None
            End If
        End With
        Me.Controls.Add(lbl_border_rt)
        If CompilationConfiguration = "debug" Then gm_logFile.WriteLine("border_rt : " & lbl_border_rt.Name)

        'Suchen der Sprache und der Position des ScreenLabels
        Try
            ' If this query returns no row, no offset line is drawn and int32_iidLanguage keeps
            ' its default 0, which the field query below then filters on.
            frmStart.DataCmd.CommandText = ("SELECT double_Offset, tblModultyp.iidLanguage" &
                                   " FROM tblLanguage" &
                                   " INNER JOIN tblModultyp ON tblModultyp.iidLanguage = tblLanguage.iidLanguage" &
                                   " WHERE str_Language = ? AND tblModultyp.str_Modultyp = ?")
            frmStart.DataCmd.Parameters.Clear()
            frmStart.DataCmd.Parameters.AddWithValue("@str_Language", If(gm_str_Language, ""))
            frmStart.DataCmd.Parameters.AddWithValue("@str_Modultyp", ddlAuswahl.Text)
            frmStart.DataCon.Open()

            ' CloseConnection makes reader.Close also close frmStart.DataCon, so the later Open
            ' finds it closed.
            Dim reader As OleDb.OleDbDataReader = frmStart.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)

            If reader.Read() = True Then
                ' Offsets and heights are scaled by 3.932 to form units, so an offset of 10 moves
                ' the start down 39.32. Top is an Integer and rounds on assignment, while
                ' double_Slot_Top keeps the fraction, so rounding does not pile up over many
                ' fields.
                double_Slot_Top += reader.GetDouble(0) * 3.932
                Dim lbl_line As Label = New Label
                With lbl_line
                    .Top = double_Slot_Top
                    .Left = ddlAuswahl.Left
                    .Width = 38
                    .Height = 1
                    .Name = "lbl" & Mid(ddlAuswahl.Name, 4, 4) & "_00_F1_SLC_" & gm_int32_unique.ToString
                    gm_int32_unique += 1
                    .BorderStyle = BorderStyle.None
                    .BackColor = Color.Black

                End With
                Me.Controls.Add(lbl_line)
                lbl_line.BringToFront()

                int32_iidLanguage = reader.GetInt32(1)
                If CompilationConfiguration = "debug" Then gm_logFile.WriteLine("label     : " & lbl_line.Name)
            End If
            reader.Close()

        Catch ex As Exception
            ' The connection is closed here because the reader that would close it may never have
            ' been created or closed.
            frmStart.DataCon.Close()
            gm_logFile.WriteLine(Date.UtcNow.ToString & " : Fehler beim Lesen der Modulparameter : " & ex.Message)
        End Try

        ' Jetzt werden die Daten aus der DB? gepullt und die Objekte angelegt
        frmStart.DataCmd.CommandText = ("SELECT str_Modultyp, str_Feldinhalt, double_Feldhoehe, str_Schriftart, single_Schriftgrad, byte_Schriftstyle, byte_SchriftfarbeR, byte_SchriftfarbeG, byte_SchriftfarbeB, binaer_Gesperrt, double_Offset, int_Reihenfolge, int_IOnummer, binaer_SlotNummer, binaer_Mehrzeilig" &
                                   " FROM tblModultyp" &
                                   " INNER JOIN tblFeldinhalt ON tblFeldinhalt.iidModultyp = tblModultyp.iidModultyp" &
                                   " WHERE tblModultyp.iidLanguage = " & int32_iidLanguage & " AND str_Modultyp = ?" &
                                   " ORDER BY int_Reihenfolge")
        ' The language id is concatenated into the SQL as an integer, and the module type is the
        ' single bound parameter; int_Reihenfolge fixes the top-to-bottom order of the fields.
        frmStart.DataCmd.Parameters.Clear()
        frmStart.DataCmd.Parameters.AddWithValue("@str_Modultyp", ddlAuswahl.Text)
        String_SQLTextfromDB = ""
        ' If the name continues with 3 from index 5, the slot index is 2 and the I/O offset is 32,
        ' so each slot gets its own block of 16 numbers.
        int32_SlotIndex = Integer.Parse(ddlAuswahl.Name.Substring(5)) - 1   ' Damit die Slotnummer ordentlich von 0 anfängt.
        int32_IOoffset = 16 * int32_SlotIndex

        int32_IOnummer = 0
        bin_MehrzeilerSlot = False

        ' Slot number counted across pages at 28 per page. For example, page 2 with slot text 3
        ' gives 28 + 3 - 1 = 30, and getPrimaryKey later receives 31.
        int32_currentSlotNumber = 28 * (gm_int_page - 1) + Integer.Parse(ddlAuswahl.Name.Substring(5)) - 1
        frmStart.DataCon.Open()

        ' Mit dem SQL werden alle Objekte mit der richtigen Verteilung angelegt
        Dim reader1 As OleDb.OleDbDataReader = frmStart.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)
        ' reader1 keeps frmStart.DataCon busy for the whole loop, so the per-field inserts go
        ' through the separate DataCmd2 and DataCon2.
        Do While reader1.Read = True
            String_SQLTextfromDB = reader1.GetValue(1).ToString
            str_Group = ""

            If reader1.IsDBNull(12) Then
                int32_IOnummer = 0
            Else
                int32_IOnummer = reader1.GetInt32(12)
            End If

            If reader1.IsDBNull(13) Then
                bin_MehrzeilerSlot = False
            Else
                bin_MehrzeilerSlot = reader1.GetBoolean(13)
            End If

            ' A row with an I/O number gets that number plus the slot offset appended, so I/O 5 in
            ' slot index 2 yields the text followed by 37. Otherwise a row flagged in column 13
            ' gets the global slot number appended, and any other row keeps its text unchanged.
            If reader1.IsDBNull(12) = True And bin_MehrzeilerSlot = False Then

                String_BindName = String_SQLTextfromDB

            ElseIf reader1.IsDBNull(12) = False Then
                int32_IOnummer = int32_IOoffset + int32_IOnummer
                String_BindName = String_SQLTextfromDB & int32_IOnummer.ToString

            ElseIf bin_MehrzeilerSlot = True Then
                String_BindName = String_SQLTextfromDB & int32_currentSlotNumber.ToString
            End If

            Dim text_Feldinhalt As TextBox = New TextBox
            With text_Feldinhalt
                ' Hier werden die Attribute pro Feldinhalt zugeordnet

                ' Definition von Hoehe, Breite und Position pro Objekt
                .Top = double_Slot_Top
                .Left = ddlAuswahl.Left
                .Width = 38
                ' Uses the same 3.932 scale as the offset, so the line and the next field start
                ' exactly at this box's bottom edge.
                .Height = reader1.GetDouble(2) * 3.932
                .Text = String_BindName

                ' Den Namen des Objektes provisorisch für die Laufzeit aufbauen
                str_Group = int32_TextPosition.ToString
                ' Padding keeps the position part two digits wide, so 2 becomes 02; text boxes
                ' take the even positions and their lines the odd one after.
                str_Group = str_Group.PadLeft(2, "0")

                ' Den Namen des Objektes definitiv für die Laufzeit aufbauen
                .Name = "txt" & Mid(ddlAuswahl.Name, 4, 4) & "_" & str_Group & "_S1_SLC_" & gm_int32_unique.ToString
                gm_int32_unique += 1

                ' Definition von zusätzlichen Attributen, die Layoutrelevant sind
                .Enabled = Not reader1.GetBoolean(9)
                .TabIndex = ddlAuswahl.TabIndex
                .AutoSize = False
                .TextAlign = HorizontalAlignment.Center
                .BorderStyle = BorderStyle.None

                ' für das Ändern - Fonts-Properties
                Dim style As FontStyle
                ' The stored byte is used directly as the FontStyle flag combination.
                style = reader1.GetByte(5)
                .Font = New Font(reader1.GetString(3), reader1.GetFloat(4), style)
                .ForeColor = Color.FromArgb(reader1.GetByte(6), reader1.GetByte(7), reader1.GetByte(8))

                If reader1.GetBoolean(14) Then
                    .Multiline = True
                Else : .Multiline = False
                End If

                .BackColor = Color.White

            End With
            Me.Controls.Add(text_Feldinhalt)
            ' Each generated text box reports its edits through txt_TextChanged.
            AddHandler text_Feldinhalt.TextChanged, AddressOf txt_TextChanged


            If CompilationConfiguration = "debug" Then gm_logFile.WriteLine("text      : " & text_Feldinhalt.Name)

            ' Das zweite Objekt im FRM: Ein Line
            Dim lbl_line As Label = New Label
            With lbl_line
                ' A one-unit black line at the text box's bottom edge, brought to front so the
                ' white border labels cannot hide it.
                .Top = double_Slot_Top + reader1.GetDouble(2) * 3.932
                .Left = ddlAuswahl.Left
                .Width = 38
                .Height = 1

                'Setzen, des Strukturnamens 'SystemString_eLabel?? + TextObjektNamenAnzahl
                str_Group = (int32_TextPosition + 1).ToString
                str_Group = str_Group.PadLeft(2, "0")

                ' Den Namen des Objektes definitiv für die Laufzeit aufbauen
                .Name = "lbl" & Mid(ddlAuswahl.Name, 4, 4) & "_" & str_Group & "_S1_SLC_" & gm_int32_unique.ToString
                gm_int32_unique += 1

                'Setzen, von den Attributen, die Layoutrelevant sind
                .BorderStyle = BorderStyle.None
                ' für das Ändern
                .BackColor = Color.Black

            End With
            Me.Controls.Add(lbl_line)
            lbl_line.BringToFront()

            If CompilationConfiguration = "debug" Then gm_logFile.WriteLine("line      : " & lbl_line.Name)

            ' Advancing by the same scaled height stacks the next field directly under this one.
            double_Slot_Top += reader1.GetDouble(2) * 3.932
            int32_TextPosition += 2
            String_SQLgesperrt = "0"

            'Checei ob das Feld gesperrt ist
            If reader1.GetBoolean(9) = True Then
                ' The locked flag goes into the INSERT text as a literal 0 or 1 rather than a
                ' parameter, which is why it sits between the tenth and eleventh placeholders.
                String_SQLgesperrt = "1"
            End If

            ' Looked up with the one-based global slot number; every field row of the slot passes
            ' the same argument.
            int32_SlotIDinDB = getPrimaryKey(int32_currentSlotNumber + 1)

            Try
                double_Reihenfolge = reader1.GetInt16(11)
                ' OleDb matches the ? placeholders by order, so the AddWithValue calls below must
                ' stay in the exact column order of the VALUES list.
                DataCmd2.CommandText = ("INSERT INTO tblFeldinhalt (iidSlot, double_Reihenfolge, str_Feldinhalt, double_Feldhoehe, str_Schriftart, single_Schriftgrad, byte_Schriftstyle, byte_SchriftfarbeR, byte_SchriftfarbeG, byte_SchriftfarbeB, binaer_Gesperrt, double_Zeilenposition) VALUES (" _
                                       & "? , ? , ? , ? , ? , ? , ? , ? , ? , ? , " _
                                       & String_SQLgesperrt & " , ?)")
                DataCmd2.Parameters.Clear()
                DataCmd2.Parameters.AddWithValue("@iidSlot", int32_SlotIDinDB)
                DataCmd2.Parameters.AddWithValue("@double_Reihenfolge", double_Reihenfolge)
                DataCmd2.Parameters.AddWithValue("@str_Feldinhalt", String_BindName)
                DataCmd2.Parameters.AddWithValue("@double_Feldhoehe", reader1.GetDouble(2))
                DataCmd2.Parameters.AddWithValue("@str_Schriftart", reader1.GetString(3))
                DataCmd2.Parameters.AddWithValue("@single_Schriftgrad", reader1.GetFloat(4))
                DataCmd2.Parameters.AddWithValue("@byte_Schriftstyle", reader1.GetByte(5))
                DataCmd2.Parameters.AddWithValue("@byte_SchriftfarbeR", reader1.GetByte(6))
                DataCmd2.Parameters.AddWithValue("@byte_SchriftfarbeG", reader1.GetByte(7))
                DataCmd2.Parameters.AddWithValue("@byte_SchriftfarbeB", reader1.GetByte(8))
                DataCmd2.Parameters.AddWithValue("@double_Zeilenposition", double_TextPosition)

                DataCon2.Open()
                DataCmd2.ExecuteNonQuery()
                DataCmd2.Parameters.Clear()
                ' Only a successful insert marks the work as changed, enables saving and adds the
                ' asterisk to the window title.
                gm_bool_workHasChanged = True
                MenuItemSave.Enabled = True
                Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & "*)"
                DataCon2.Close()

            Catch ex As Exception
                DataCon2.Close()
                DataCmd2.Parameters.Clear()
                gm_logFile.WriteLine("SCLslot | INSERT in tblFeldinhalt : Query = " & DataCmd2.CommandText & " Fehlertext = " & ex.Message)
            End Try

            ' Advanced even after a failed insert, so stored line positions keep following the
            ' on-screen order.
            double_TextPosition += 2

        Loop
        ' Closing reader1 also closes frmStart.DataCon through CloseConnection.
        reader1.Close()
        frmStart.DataCmd.Parameters.Clear()

        ' Nach hinten verschieben, dass alle anderen Objekte oben bleiben
        lbl_border_lt.SendToBack()
        ' Together with the left border above, sending the backgrounds back last keeps every text
        ' box and line of the slot drawn over them.
        lbl_border_rt.SendToBack()

    End Sub

End Class
