Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Text
Imports TMGDevelopment.PrintForm.Printing 'namespace für PrintForm
Imports System.IO

'importing the namespaces
Imports System.Data.OleDb

Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form
    'Declaring variables...


    'Add a control from the slot !
    Sub add_NewControlFromSCLslot(ByVal ddlAuswahl As System.Windows.Forms.ComboBox)

        Dim Position As Integer = 0
        Dim str_Position As String = " "
        Dim str_Modultyp As String = " "
        Dim dblOffset As Double = 0
        Dim bnlRand As Boolean = False
        Dim TopOffset As Double = 0

        'temporary variables for grapping them out of the datatable
        Dim lint_AuswahlTop As Double
        Dim lint_AuswahlLeft As Double
        Dim str_AuswahlName As String = " "
        Dim byte_TopLinienFarbeR As Byte = 0
        Dim byte_TopLinienFarbeG As Byte = 0
        Dim byte_TopLinienFarbeB As Byte = 0

        Dim double_Reihenfolge As Double
        Dim double_Feldhoehe As Double
        Dim str_Feldinhalt2 As String = " "

        Dim str_Schriftart As String = " "
        Dim single_Schriftgrad As Single = 0
        Dim byte_Schriftstyle As Byte = 0
        Dim byte_SchriftfarbeR As Byte = 0
        Dim byte_SchriftfarbeG As Byte = 0
        Dim byte_SchriftfarbeB As Byte = 0

        Dim bnlGesperrt As Boolean = False
        Dim double_Zeilenposition As Double = 0
        Dim byte_LinienFarbeR As Byte = 0
        Dim byte_LinienFarbeG As Byte = 0
        Dim byte_LinienFarbeB As Byte = 0
        Dim bnlMehrzeilig As Boolean = False

        Dim bool_firstLine As Boolean = True


        'das erste element holen
        Position = Int32.Parse(ddlAuswahl.Name.Substring(5))
        ' Positions on page n continue after 28 * (n - 1), so gm_int_page must be at least 1.
        ' Example: a combo box whose name holds "3" from the sixth character on queries
        ' longint_Position 31 on page 2. A name with fewer than six characters or a non-numeric
        ' tail throws here, outside the Try.
        Dim int_GlobalPosition As Integer = 28 * (gm_int_page - 1) + Position

        '###################################
        'Label top in pixels
        TopOffset = getTopValue(Position)

        'top of the next control, in pixels
        Dim double_Top As Double = TopOffset

        'setting the factor from millimetres to pixels for the label creation
        Dim factor_mmToPixel As Double

        ' The combo box's left edge, where the form has it now (scrolled or scaled), is used for
        ' every field of the slot, as in add_NewControl.
        Dim linksoben_LTOffset As Integer = ddlAuswahl.Left

        '##########################################

        'Databasequery
        '#####################################################################################################################
        'START data procession from template file 
        '######################################################################################################################

        'Define the Select-statement :
        'tblslot,tblfeldinhalt
        DataCmd2.CommandText = "SELECT longint_Position, str_Position, str_Modultyp, double_Offset, binaer_Rand, lint_AuswahlTop, lint_AuswahlLeft, str_AuswahlName, byte_TopLinienFarbeR, byte_TopLinienFarbeG, " & _
            "byte_TopLinienFarbeB, double_Reihenfolge, str_Feldinhalt, double_Feldhoehe, str_Schriftart, single_Schriftgrad, byte_Schriftstyle, byte_SchriftfarbeR, byte_SchriftfarbeG, byte_SchriftfarbeB, binaer_Gesperrt, " & _
            "double_Zeilenposition, byte_LinienFarbeR, byte_LinienFarbeG, byte_LinienFarbeB, binaer_Mehrzeilig " & _
            "FROM tblSlot INNER JOIN tblFeldinhalt ON tblSlot.iidSlot = tblFeldinhalt.iidSlot WHERE longint_Position = " & CStr(int_GlobalPosition) & " ORDER BY double_Reihenfolge"

        Try

            '###############################################################################
            'Create the border
            '###############################################################################

            Dim reBorderLT As New System.Windows.Forms.Label()
            Dim reBorderRT As New System.Windows.Forms.Label()


            'openening the database
            DataCon2.Open()

            'definieren eines reader um die informationen auszulesen
            Dim Reader2 As System.Data.OleDb.OleDbDataReader = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)

            'moving through the dataset
            While Reader2.Read()

                ' Every column falls back to a default when it is null. The typed getters need the
                ' matching Access column type: GetInt32 a Long Integer, GetByte a Byte, GetFloat a
                ' Single. A different type throws and ends the loop through the Catch, and the
                ' controls already added stay on the form.
                If Reader2.IsDBNull(1) Then
                    str_Position = " "
                Else
                    str_Position = Reader2.GetString(1)
                End If

                If Reader2.IsDBNull(2) Then
                    str_Modultyp = " "
                Else
                    str_Modultyp = Reader2.GetString(2)
                End If

                If Reader2.IsDBNull(3) Then
                    dblOffset = 0
                Else
                    dblOffset = Reader2.GetDouble(3)
                End If

                If Reader2.IsDBNull(4) Then
                    bnlRand = False
                Else
                    bnlRand = Reader2.GetBoolean(4)
                End If

                If Reader2.IsDBNull(5) Then
                    lint_AuswahlTop = 0
                Else
                    lint_AuswahlTop = Reader2.GetInt32(5)
                End If

                If Reader2.IsDBNull(6) Then
                    lint_AuswahlLeft = 0
                Else
                    lint_AuswahlLeft = Reader2.GetInt32(6)
                End If

                If Reader2.IsDBNull(7) Then
                    str_AuswahlName = " "
                Else
                    str_AuswahlName = Reader2.GetString(7)            'set the values this way to the variable
                End If

                If Reader2.IsDBNull(8) Then
                    byte_TopLinienFarbeR = 0
                Else
                    byte_TopLinienFarbeR = Reader2.GetByte(8)
                End If

                If Reader2.IsDBNull(9) Then
                    byte_TopLinienFarbeG = 0
                Else
                    byte_TopLinienFarbeG = Reader2.GetByte(9)
                End If

                If Reader2.IsDBNull(10) Then
                    byte_TopLinienFarbeB = 0
                Else
                    byte_TopLinienFarbeB = Reader2.GetByte(10)
                End If

                If Reader2.IsDBNull(11) Then
                    double_Reihenfolge = 0
                Else
                    double_Reihenfolge = Reader2.GetDouble(11)
                End If

                If Reader2.IsDBNull(12) Then
                    str_Feldinhalt2 = " "
                Else
                    str_Feldinhalt2 = Reader2.GetString(12)
                End If

                If Reader2.IsDBNull(13) Then
                    double_Feldhoehe = 0
                Else
                    double_Feldhoehe = Reader2.GetDouble(13)
                End If

                If Reader2.IsDBNull(14) Then
                    str_Schriftart = " "
                Else
                    str_Schriftart = Reader2.GetString(14)
                End If

                If Reader2.IsDBNull(15) Then
                    single_Schriftgrad = 0
                Else
                    single_Schriftgrad = Reader2.GetFloat(15)
                End If

                If Reader2.IsDBNull(16) Then
                    byte_Schriftstyle = 0
                Else
                    byte_Schriftstyle = Reader2.GetByte(16)
                End If

                If Reader2.IsDBNull(17) Then
                    byte_SchriftfarbeR = 0
                Else
                    byte_SchriftfarbeR = Reader2.GetByte(17)
                End If

                If Reader2.IsDBNull(18) Then
                    byte_SchriftfarbeG = 0
                Else
                    byte_SchriftfarbeG = Reader2.GetByte(18)
                End If

                If Reader2.IsDBNull(19) Then
                    byte_SchriftfarbeB = 0
                Else
                    byte_SchriftfarbeB = Reader2.GetByte(19)
                End If

                If Reader2.IsDBNull(20) Then
                    bnlGesperrt = False
                Else
                    bnlGesperrt = Reader2.GetBoolean(20)
                End If

                If Reader2.IsDBNull(21) Then
                    double_Zeilenposition = 0
                Else
                    double_Zeilenposition = Reader2.GetDouble(21)
                End If

                If Reader2.IsDBNull(22) Then
                    byte_LinienFarbeR = 0
                Else
                    byte_LinienFarbeR = Reader2.GetByte(22)
                End If

                If Reader2.IsDBNull(23) Then
                    byte_LinienFarbeG = 0
                Else
                    byte_LinienFarbeG = Reader2.GetByte(23)
                End If

                If Reader2.IsDBNull(24) Then
                    byte_LinienFarbeB = 0
                Else
                    byte_LinienFarbeB = Reader2.GetByte(24)
                End If

                If Reader2.IsDBNull(25) Then
                    bnlMehrzeilig = False
                Else
                    bnlMehrzeilig = Reader2.GetBoolean(25)
                End If

                ' Only the first row of a slot builds the two border labels and the top line. It
                ' also resets double_Top to 25 pixels below the combo box, so TopOffset does not
                ' decide the placement. factor_mmToPixel is set only here, and the first row always
                ' passes here before the value is used below.
                If bool_firstLine Then
                    'Label for printing "module description" for the designer
                    bool_firstLine = False
                    '#################################################################################
                    'Create the border
                    '#################################################################################

                    double_Top = TopOffset
                    'das top zu ermitteln um die genze anpassung durchführen zu können
                    double_Top = ddlAuswahl.Top + 25
                    factor_mmToPixel = 3.932
                    'Set the position line counter -> to 2 because of the LblPrint_LT
                    Position = 2


                    'Set the properties for the BorderLT
                    With reBorderLT
                        ' The two white border labels sit side by side, each 40 pixels wide,
                        ' starting one pixel left of the combo box. Their border is drawn only
                        ' while ItemRand is checked.
                        .Top = CInt(double_Top)
                        .Left = ddlAuswahl.Left - 1
                        .Width = 40
                        .Height = 211
                        .BackColor = System.Drawing.Color.White
                        ' gm_int32_unique is raised after every name, so repeated loads of the
                        ' same slot do not produce equal control names.
                        .Name = "bol" & Mid(ddlAuswahl.Name, 4, 4) & "_F2_SLC_" & gm_int32_unique.ToString()
                        gm_int32_unique = gm_int32_unique + 1
                        If ItemRand.Checked Then
                            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                        Else
                            .BorderStyle = System.Windows.Forms.BorderStyle.None
                        End If
                    End With

                    'adding the label to the form
                    Me.Controls.Add(reBorderLT)
                    ' Logging is on only when the configuration string is exactly "debug",
                    ' compared case-sensitively.
                    If CompilationConfiguration = "debug" Then
                        gm_logFile.WriteLine("border_lt : " + reBorderLT.Name)
                    End If

                    'Set the properties for the BorderRT
                    With reBorderRT
                        .Top = CInt(double_Top)
                        .Left = ddlAuswahl.Left - 1 + 40
                        .Width = 40
                        .Height = 211
                        .BackColor = System.Drawing.Color.White
                        .Name = "bor" & Mid(ddlAuswahl.Name, 4, 4) & "_F2_SLC_" & gm_int32_unique.ToString()
                        gm_int32_unique = gm_int32_unique + 1
                        If ItemRand.Checked Then
                            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                        Else
                            .BorderStyle = System.Windows.Forms.BorderStyle.None
                        End If
                    End With

                    'adding the label to the form
                    Me.Controls.Add(reBorderRT)
                    If CompilationConfiguration = "debug" Then
                        gm_logFile.WriteLine("border_rt : " + reBorderRT.Name)
                    End If

                    '###################################################################################


                    Dim reLabel As New System.Windows.Forms.Label()
                    ' This is a one-pixel line in the line colour of the first row, placed above
                    ' the first field. BringToFront keeps it over the text box.
                    With reLabel
                        .Top = double_Top
                        .Left = linksoben_LTOffset
                        .Width = 38
                        .Height = 1
                        'Name created in the following way : lbl + AuswahlName part + _00 + gm_int32_unique.ToString
                        .Name = "lbl" + Mid(str_AuswahlName, 4, 4) + "_00" & "_F2_SLC_" & gm_int32_unique.ToString()
                        gm_int32_unique = gm_int32_unique + 1
                        .BorderStyle = System.Windows.Forms.BorderStyle.None
                        .BackColor = System.Drawing.Color.FromArgb(byte_LinienFarbeR, byte_LinienFarbeG, byte_LinienFarbeB)
                    End With

                    'adding the label to the form
                    Me.Controls.Add(reLabel)
                    reLabel.BringToFront()
                    If CompilationConfiguration = "debug" Then
                        gm_logFile.WriteLine("reLabel   : " + reLabel.Name)
                    End If
                End If
                '###########################################################################

                'Label for printing
                '########################################################################################
                Dim strPosition As String = ""
                Dim reTextBox As New System.Windows.Forms.TextBox()

                'Set the properties for the TextBox
                With reTextBox
                    .Top = double_Top
                    .Left = linksoben_LTOffset
                    .Width = 38
                    ' Field height is scaled by factor_mmToPixel. A double_Feldhoehe of 5 gives
                    ' 19.66, which the Integer Height rounds to 20; a null height gives 0.
                    .Height = double_Feldhoehe * factor_mmToPixel
                    ' Text is assigned before the TextChanged handler is attached below, so
                    ' filling the field while loading does not write back to the database.
                    .Text = str_Feldinhalt2


                    ' The text box name is the key that txt_TextChanged parses back. "txt" fills
                    ' characters 1-3, the four characters from str_AuswahlName fill 4-7, "_" is 8
                    ' and this two-digit number fills 9-10. Example: "txtABCD_04_L2_SLC_17" is
                    ' read back as line "04" and slot part "CD". A name part shorter than four
                    ' characters shifts these offsets, and a position above 99 is cut to its first
                    ' two digits.
                    strPosition = Position.ToString
                    strPosition = strPosition.PadLeft(2, "0")

                    .Name = "txt" & Mid(str_AuswahlName, 4, 4) & "_" & strPosition & "_" & "L2_SLC" _
                            + "_" + gm_int32_unique.ToString()
                    gm_int32_unique = gm_int32_unique + 1
                    ' Locked fields are shown disabled, so they cannot be typed into.
                    .Enabled = Not bnlGesperrt
                    ' All text boxes of a slot share the combo box's TabIndex.
                    .TabIndex = ddlAuswahl.TabIndex
                    .AutoSize = False
                    .TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                    .BorderStyle = System.Windows.Forms.BorderStyle.None
                    Dim fontstyle_font As FontStyle
                    ' The stored byte is taken as FontStyle flags: 0 regular, 1 bold, 2 italic, 4
                    ' underline, 8 strikeout. For example, 3 gives bold italic.
                    fontstyle_font = byte_Schriftstyle
                    ' A null single_Schriftgrad gives 0, which the Font constructor rejects with
                    ' an exception. The Catch below logs it, and the remaining rows of the slot
                    ' are not built.
                    .Font = New Font(str_Schriftart, single_Schriftgrad, fontstyle_font)
                    .ForeColor = System.Drawing.Color.FromArgb(byte_SchriftfarbeR, byte_SchriftfarbeG, byte_SchriftfarbeB)
                    .BackColor = System.Drawing.Color.White
                End With

                'adding the textbox to the form
                Me.Controls.Add(reTextBox)


                'Add the event handler for the control
                AddHandler reTextBox.TextChanged, AddressOf txt_TextChanged

                If CompilationConfiguration = "debug" Then
                    gm_logFile.WriteLine("reTextBox : " + reTextBox.Name)
                End If

                '#####################################################################################################################

                'Label for printing - in the case of "Mehrzeilig", to force the textbox to the wanted size.
                '########################################################################################
                Dim reLabel2 As New System.Windows.Forms.Label()
                'Set the properties for the label
                With reLabel2
                    ' The line sits at the bottom edge of the text box. Example: double_Top 125 and
                    ' height 19.66 give CInt(144.66) = 145.
                    .Top = CInt((double_Top + (double_Feldhoehe * factor_mmToPixel)))
                    .Left = linksoben_LTOffset
                    .Width = 38
                    .Height = 1
                    strPosition = (Position + 1).ToString
                    strPosition = strPosition.PadLeft(2, "0")

                    .Name = "lbl" + Mid(str_AuswahlName, 4, 4) + "_" + strPosition + "_" + "L2_SLC" +
                            "_" + gm_int32_unique.ToString()
                    gm_int32_unique = gm_int32_unique + 1
                    .BorderStyle = System.Windows.Forms.BorderStyle.None
                    .BackColor = System.Drawing.Color.FromArgb(byte_LinienFarbeR, byte_LinienFarbeG, byte_LinienFarbeB)
                End With

                'adding the label to the form
                Me.Controls.Add(reLabel2)
                reLabel2.BringToFront()
                If CompilationConfiguration = "debug" Then
                    gm_logFile.WriteLine("reLabel2  : " + reLabel2.Name)
                    gm_logFile.WriteLine("gm_str_nameOfDataSourceOfSLCDB = " + gm_str_nameOfDataSourceOfSLCDB)
                End If
                '########################################################################################

                'increment the position loop
                '########################################################################################
                double_Top = double_Top + (double_Feldhoehe * factor_mmToPixel)
                ' Positions step by two, so text boxes get the even numbers 02, 04, 06 and the
                ' lines below them the odd numbers 03, 05, 07. The UPDATE in txt_TextChanged
                ' matches this number against double_Zeilenposition. The rows of a slot must
                ' therefore carry 2, 4, 6 in the order of double_Reihenfolge for edits to reach
                ' the right row. double_Top keeps the unrounded sum, so the rounding of each
                ' control's Top does not add up down the slot.
                Position = Position + 2
                '########################################################################################

                reBorderLT.SendToBack()
                ' Every row sends both borders to the back again, so they stay behind each text
                ' box and line added after them.
                reBorderRT.SendToBack()
            End While

            'Closing the reader first
            Reader2.Close()

        Catch ex As System.Exception
            'close the db connection
            DataCon2.Close()

            'write to error logfile
            gm_logFile.WriteLine(DateTime.UtcNow.ToString & " : " & "Fehler beim Lesen der Modulparameter : " & ex.Message)

        End Try

        'ende
        '#####################################################################################################################
        'ENDE data procession from template file 
        '######################################################################################################################

    End Sub

    'export as CSV
    '##################################################################################################
    Sub writeCsvFile()
        ' Exports the field texts of every slot to a CSV file. Rows are ordered by slot position,
        ' then by field order, one line per field row, separated by frmStart.g_str_Separator.

        'variables for writing to csv
        Dim dlgSave As SaveFileDialog
        Dim strTargetFile As String
        Dim exportFile As FileInfo
        Dim objWriter As StreamWriter
        Dim writeSomething As Boolean = False

        Dim str_Position As String = " "
        Dim str_Modultyp As String = " "
        Dim dblOffset As Double = 0
        Dim bnlRand As Boolean = False

        'temporary variables for grapping them out of the datatable
        Dim str_AuswahlName As String = " "
        Dim byte_TopLinienFarbeR As Byte = 0
        Dim byte_TopLinienFarbeG As Byte = 0
        Dim byte_TopLinienFarbeB As Byte = 0

        Dim double_Reihenfolge As Double = 0
        Dim double_Feldhoehe As Double = 0
        Dim str_Feldinhalt2 As String = " "

        Dim str_Schriftart As String = " "
        Dim single_Schriftgrad As Single = 0
        Dim byte_Schriftstyle As Byte = 0
        Dim byte_SchriftfarbeR As Byte = 0
        Dim byte_SchriftfarbeG As Byte = 0
        Dim byte_SchriftfarbeB As Byte = 0

        Dim bnlGesperrt As Boolean = False
        Dim double_Zeilenposition As Double = 0
        Dim byte_LinienFarbeR As Byte = 0
        Dim byte_LinienFarbeG As Byte = 0
        Dim byte_LinienFarbeB As Byte = 0
        Dim bnlMehrzeilig As Boolean = False


        'initialize the savedialog
        dlgSave = New SaveFileDialog()

        'setting dialog properties
        dlgSave.Filter = "Export as CSV (*.csv)|*.csv"
        dlgSave.FilterIndex = 1

        'setting the directory to the default value.... the current directory !
        dlgSave.RestoreDirectory = True

        If dlgSave.ShowDialog() = DialogResult.OK Then
            strTargetFile = dlgSave.FileName
            exportFile = New FileInfo(strTargetFile) 'create a file object
            ' The file is deleted first because the writer below opens in append mode. Without
            ' this, a new export would be added after the old content.
            If exportFile.Exists Then 'only if it exists
                exportFile.Delete() 'now delete it
            End If
            'creating a new file
            objWriter = My.Computer.FileSystem.OpenTextFileWriter(dlgSave.FileName, True)
            ' Three preamble lines come before the column heading, and a reader of the file has to
            ' skip them. The timestamp is UTC in the current culture's format.
            objWriter.WriteLine("PCD3-Label data out of the S-LabelCreator :")
            objWriter.WriteLine(DateTime.UtcNow.ToString())
            objWriter.WriteLine("")
            'add the heading information
            'modul type, field value, slot number #
            objWriter.WriteLine("modul type" + frmStart.g_str_Separator + "field value" + frmStart.g_str_Separator + "slot number #")

            'schreibeponter auf true setzen -> das sagt uns, dass eine datei ausgewählt wurde
            writeSomething = True
        End If
        ' Without a file there is nothing to export.
        If Not writeSomething Then Exit Sub

        '#####################################################################################################################
        'START data procession from template file 
        '######################################################################################################################
        'Define the Select-statement 
        DataCmd2.CommandText = "SELECT longint_Position, str_Position, str_Modultyp, double_Offset, binaer_Rand, lint_AuswahlTop, lint_AuswahlLeft, str_AuswahlName, byte_TopLinienFarbeR, byte_TopLinienFarbeG, " & _
        "byte_TopLinienFarbeB, double_Reihenfolge, str_Feldinhalt, double_Feldhoehe, str_Schriftart, single_Schriftgrad, byte_Schriftstyle, byte_SchriftfarbeR, byte_SchriftfarbeG, byte_SchriftfarbeB, binaer_Gesperrt, " & _
        "double_Zeilenposition, byte_LinienFarbeR, byte_LinienFarbeG, byte_LinienFarbeB, binaer_Mehrzeilig " & _
        "FROM tblSlot INNER JOIN tblFeldinhalt ON tblSlot.iidSlot = tblFeldinhalt.iidSlot ORDER BY longint_Position, double_Reihenfolge"


        Try
            'openening the database
            DataCon2.Open()

            'define the reader to query the results
            Dim Reader2 As System.Data.OleDb.OleDbDataReader = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)

            'moving through the dataset
            While Reader2.Read()

                If Reader2.IsDBNull(1) Then
                    str_Position = " "
                Else
                    str_Position = Reader2.GetString(1)
                End If

                If Reader2.IsDBNull(2) Then
                    str_Modultyp = " "
                Else
                    str_Modultyp = Reader2.GetString(2)
                End If

                If Reader2.IsDBNull(3) Then
                    dblOffset = 0
                Else
                    dblOffset = Reader2.GetDouble(3)
                End If

                If Reader2.IsDBNull(4) Then
                    bnlRand = False
                Else
                    bnlRand = Reader2.GetBoolean(4)
                End If


                If Reader2.IsDBNull(7) Then
                    str_AuswahlName = " "
                Else
                    str_AuswahlName = Reader2.GetString(7)            'set the values this way to the variable
                End If

                If Reader2.IsDBNull(8) Then
                    byte_TopLinienFarbeR = 0
                Else
                    byte_TopLinienFarbeR = Reader2.GetByte(8)
                End If

                If Reader2.IsDBNull(9) Then
                    byte_TopLinienFarbeG = 0
                Else
                    byte_TopLinienFarbeG = Reader2.GetByte(9)
                End If

                If Reader2.IsDBNull(10) Then
                    byte_TopLinienFarbeB = 0
                Else
                    byte_TopLinienFarbeB = Reader2.GetByte(10)
                End If

                If Reader2.IsDBNull(11) Then
                    double_Reihenfolge = 0
                Else
                    double_Reihenfolge = Reader2.GetDouble(11)
                End If

                If Reader2.IsDBNull(12) Then
                    str_Feldinhalt2 = " "
                Else
                    str_Feldinhalt2 = Reader2.GetString(12)
                End If

                If Reader2.IsDBNull(13) Then
                    double_Feldhoehe = 0
                Else
                    double_Feldhoehe = Reader2.GetDouble(13)
                End If

                If Reader2.IsDBNull(14) Then
                    str_Schriftart = " "
                Else
                    str_Schriftart = Reader2.GetString(14)
                End If

                If Reader2.IsDBNull(15) Then
                    single_Schriftgrad = 0
                Else
                    single_Schriftgrad = Reader2.GetFloat(15)
                End If

                If Reader2.IsDBNull(16) Then
                    byte_Schriftstyle = 0
                Else
                    byte_Schriftstyle = Reader2.GetByte(16)
                End If

                If Reader2.IsDBNull(17) Then
                    byte_SchriftfarbeR = 0
                Else
                    byte_SchriftfarbeR = Reader2.GetByte(17)
                End If

                If Reader2.IsDBNull(18) Then
                    byte_SchriftfarbeG = 0
                Else
                    byte_SchriftfarbeG = Reader2.GetByte(18)
                End If

                If Reader2.IsDBNull(19) Then
                    byte_SchriftfarbeB = 0
                Else
                    byte_SchriftfarbeB = Reader2.GetByte(19)
                End If

                If Reader2.IsDBNull(20) Then
                    bnlGesperrt = False
                Else
                    bnlGesperrt = Reader2.GetBoolean(20)
                End If

                If Reader2.IsDBNull(21) Then
                    double_Zeilenposition = 0
                Else
                    double_Zeilenposition = Reader2.GetDouble(21)
                End If

                If Reader2.IsDBNull(22) Then
                    byte_LinienFarbeR = 0
                Else
                    byte_LinienFarbeR = Reader2.GetByte(22)
                End If

                If Reader2.IsDBNull(23) Then
                    byte_LinienFarbeG = 0
                Else
                    byte_LinienFarbeG = Reader2.GetByte(23)
                End If

                If Reader2.IsDBNull(24) Then
                    byte_LinienFarbeB = 0
                Else
                    byte_LinienFarbeB = Reader2.GetByte(24)
                End If

                If Reader2.IsDBNull(25) Then
                    bnlMehrzeilig = False
                Else
                    bnlMehrzeilig = Reader2.GetBoolean(25)
                End If

                ' Values are written without quoting, so a field text containing the separator or
                ' a line break shifts the columns of that row.
                Dim strTempWrite As String = str_Modultyp
                strTempWrite = strTempWrite + frmStart.g_str_Separator + str_Feldinhalt2
                ' The slot number is str_Position minus one, so "5" becomes "4". A null or
                ' non-numeric str_Position cannot be converted. The exception ends the export
                ' through the Catch, and the file holds only the rows written before it.
                strTempWrite = strTempWrite + frmStart.g_str_Separator + CStr(CDbl(str_Position) - 1)
                objWriter.WriteLine(strTempWrite)

            End While

            'Closing the reader first
            Reader2.Close()

        Catch ex As System.Exception
            'close the db connection
            DataCon2.Close()

            gm_logFile.WriteLine(DateTime.UtcNow.ToString & " : " & "Fehler beim Lesen der Modulparameter : " & ex.Message)
        End Try

        ' objWriter exists only when a file was chosen, so it is closed only then.
        If writeSomething Then
            objWriter.Close()
        End If


    End Sub

    'Verarbeitung nach der geänderten Position in der Formular .... Speicherung in der Datenbank führen wir hier auch durch
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The row is found from the name of the focused control, while the new text comes from
        ' sender. Both must be the same text box, which holds when the change comes from typing
        ' into it. A text change on any other box would be stored under the focused box's slot and
        ' line.
        Dim strPosition As String = Mid(Me.ActiveControl.Name, 9, 2)
        ' Characters 6-7 of the name, the last two of the four taken from str_AuswahlName, go to
        ' getPrimaryKey to give the iidSlot of the row.
        Dim int_GlobalPosition As Integer = getPrimaryKey(Mid(Me.ActiveControl.Name, 6, 2))

        'update an existing record
        Try

            'Making a int from the position string
            Dim int_Temp As Integer = CInt(strPosition)

            'get the position in string representation back from the integer
            strPosition = int_Temp.ToString()

            'set the sql command
            DataCmd2.CommandText = "UPDATE tblFeldinhalt SET str_Feldinhalt = ? WHERE iidSlot" _
                                   + " = " + CStr(int_GlobalPosition) + " AND double_Zeilenposition" _
                                   + " = " + strPosition + ""
            ' DataCmd2 is shared with the other methods, so its parameters are cleared before and
            ' after use. OleDb binds parameters by position: this value fills the single ? and its
            ' name is not matched.
            DataCmd2.Parameters.Clear()
            DataCmd2.Parameters.AddWithValue("@str_Feldinhalt", sender.Text.ToString())


            'open the database connection
            DataCon2.Open()

            'run the command
            DataCmd2.ExecuteNonQuery()
            DataCmd2.Parameters.Clear()

            'database data has been changet and has to be saved
            gm_bool_workHasChanged = True
            ' Every keystroke is written to the database at once. The flag and the asterisk in the
            ' title mark that the working file differs from the saved target.
            Me.MenuItemSave.Enabled = True

            Me.Text = "S-LabelCreator (DB - " + gm_str_fileTargetName + "*)"

            'close the db connection
            DataCon2.Close()
        Catch ex As System.Exception
            DataCmd2.Parameters.Clear()

            'close the db connection
            DataCon2.Close()

            'write to error logfile
            gm_logFile.WriteLine(DateTime.UtcNow.ToString + "ItemFontColourField | Error while updating the database tblFeldinhalt : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks whether to save, then opens a template database by copying it over the working file.
    ''' Yes saves and goes on, and No goes on without saving. Cancel leaves bool_cancelled True,
    ''' and nothing is loaded.
    ''' </summary>
    Private Sub MenuItemOpenFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemOpenFile.Click
        'saveFileDialog - MenuItemSave_Click -
        Dim dlgSave As SaveFileDialog = New SaveFileDialog()
        dlgSave.Filter = "Microsoft Access Database (*.mdb)|*.mdb"
        dlgSave.FilterIndex = 1
        dlgSave.RestoreDirectory = True
        Dim dlgOpen As OpenFileDialog = New OpenFileDialog()
        dlgOpen.Filter = "Microsoft Access Database (*.mdb)|*.mdb"
        dlgOpen.FilterIndex = 1

        Dim bool_cancelled As Boolean = True
        Dim bool_isTemplate As Boolean = True
        Dim int_messageboxResult As Integer = 0

        int_messageboxResult = MsgBox("Save the actual data before loading new data ?", MsgBoxStyle.YesNoCancel)

        '===============================================================================================================
        'START Save the actual data

        If int_messageboxResult = MsgBoxResult.Yes Then
            'yes entered
            'File was changed but no save was triggered, ask the user what to do with it.
            bool_cancelled = False

            Try
                ' A cancelled save dialog or a failed copy still goes on to the open dialog, since
                ' bool_cancelled is already False.
                If dlgSave.ShowDialog() = DialogResult.OK Then
                    gm_str_fileTargetName = dlgSave.FileName
                    'Copy the the database to the file name
                    System.IO.File.Copy(gm_str_fileWorkingName, gm_str_fileTargetName, True)
                    gm_bool_workHasChanged = False
                    Me.MenuItemSave.Enabled = True

                    Me.Text = "S-LabelCreator (DB - " + gm_str_fileTargetName + ")"
                End If
            Catch ex As System.Exception
                gm_logFile.WriteLine(DateTime.UtcNow.ToString & " : " & "error by saving the file | message = " & ex.Message)
            End Try
        End If

        If int_messageboxResult = MsgBoxResult.No Then
            'no entered
            bool_cancelled = False
        End If

        'END Save the actual data

        '===============================================================================================================

        If bool_cancelled Then
            'nothing at the moment -> cancel requested
        Else
            'check to define the right file
            If dlgOpen.ShowDialog() = DialogResult.OK Then
                Dim str_lastTargetName As String = gm_str_fileTargetName
                gm_str_fileTargetName = dlgOpen.FileName

                'keep the working file as dummy
                System.IO.File.Copy(gm_str_fileWorkingName, gm_str_DummyNameWithPath, True)

                'Copy the the database to the file name
                System.IO.File.Copy(gm_str_fileTargetName, gm_str_fileWorkingName, True)

                'Select the db and test if it is a SLC file, or delete it and return false
                'Test if the file can be opend, if it is the right type of DB
                '===============================================================================================================
                'START Define the sql string for getting the dbtype

                Try

                    'Define the give back value
                    Dim strDBtype As String


                    'Define the Select-statement 
                    DataCmd2.CommandText = "SELECT str_DBtype FROM tblInfo"

                    'openening the database
                    DataCon2.Open()

                    'define the reader to query the results
                    Dim Reader2 As System.Data.OleDb.OleDbDataReader = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)

                    ' An empty tblInfo leaves " " and is rejected as the wrong type, and with
                    ' several rows the last one decides. A null str_DBtype throws into the Catch
                    ' and is rejected the same way.
                    strDBtype = " "

                    'moving through the dataset
                    While Reader2.Read()
                        strDBtype = Reader2.GetString(0)
                    End While

                    If strDBtype = "Template" Then
                        'copy the ok db to the closing pos
                        System.IO.File.Copy(gm_str_fileTargetName, gm_str_fileWorkingName, True)
                    Else
                        ' The field attribute database is refused with its own message.
                        If strDBtype = "DB-Source" Then
                            MessageBox.Show("This file is the DB with the fieldattributes !")
                            bool_isTemplate = False
                        Else
                            MessageBox.Show("Wrong DB-Type !")
                            bool_isTemplate = False
                        End If
                    End If

                    'Closing the reader first
                    Reader2.Close()

                    'close the db connection
                    DataCon2.Close()

                Catch ex As System.Exception
                    bool_isTemplate = False

                    'close the db connection
                    DataCon2.Close()

                    MessageBox.Show("Wrong DB-Type !")
                End Try

                ' Only an accepted template resets to page 1 and redraws. The change flag is
                ' cleared after the redraw, so anything set while drawing does not count as an
                ' edit.
                If bool_isTemplate Then
                    Me.Text = "S-LabelCreator (DB - " + gm_str_fileTargetName + ")"

                    'load the database page 1
                    gm_int_page = 1
                    gm_bool_newDB = True
                    frm_showAnotherPage(gm_int_page)
                    gm_bool_workHasChanged = False
                Else
                    'Copy the dummy to the working file - if the db which should be opend was not the right one
                    System.IO.File.Copy(gm_str_DummyNameWithPath, gm_str_fileWorkingName, True)
                    gm_str_fileTargetName = str_lastTargetName
                End If

            End If
        End If

        'delete the dummy file 
        System.IO.File.Delete(gm_str_DummyNameWithPath)

        ' The file dialogs can change the current directory, and dlgOpen does not restore it. The
        ' start directory is set back on every path, including cancel.
        System.IO.Directory.SetCurrentDirectory(gm_str_startDirectory)

    End Sub

    ''' <summary>
    ''' With unsaved edits, the user picks a target with a dialog. Otherwise the working file is
    ''' copied over the current target without asking.
    ''' </summary>
    Private Sub MenuItemSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSave.Click
        'saveFileDialog 
        Dim dlgSave As SaveFileDialog = New SaveFileDialog()
        dlgSave.Filter = "Microsoft Access Database (*.mdb)|*.mdb"
        dlgSave.FilterIndex = 1
        dlgSave.RestoreDirectory = True


        'Check the validity of the save..
        If gm_bool_workHasChanged Then
            Try
                If dlgSave.ShowDialog() = DialogResult.OK Then
                    gm_str_fileTargetName = dlgSave.FileName
                    'Copy the the database to the file name
                    System.IO.File.Copy(gm_str_fileWorkingName, gm_str_fileTargetName, True)
                    Me.Text = "S-LabelCreator (DB - " + gm_str_fileTargetName + ")"
                    gm_bool_workHasChanged = False
                    Me.MenuItemSave.Enabled = False
                End If
            Catch ex As System.Exception
                gm_logFile.WriteLine(DateTime.UtcNow.ToString & " : " & "error by saving the file | message = " & ex.Message)
                MessageBox.Show("Fehler beim Speichern der neuen DB" + ex.Message)
            End Try
        Else
            ' Without changes, this overwrites gm_str_fileTargetName directly. An empty target
            ' name throws and is only logged.
            Try
                'Copy the working file to the target 
                System.IO.File.Copy(gm_str_fileWorkingName, gm_str_fileTargetName, True)
                gm_bool_workHasChanged = False
                Me.MenuItemSave.Enabled = False
            Catch ex As System.Exception
                gm_logFile.WriteLine(DateTime.UtcNow.ToString & " : " & "error by saving the file | message = " & ex.Message)
            End Try
        End If

        ' Restores the start directory after the save dialog.
        System.IO.Directory.SetCurrentDirectory(gm_str_startDirectory)
    End Sub

    ''' <summary>
    ''' Clears the form and empties the data tables, asking first whether to save when there are
    ''' unsaved edits. Only Cancel in that question stops the clearing; a cancelled or failed save
    ''' still clears.
    ''' </summary>
    Private Sub MenuItemClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemClose.Click

        'saveFileDialog - MenuItemSave_Click -
        Dim dlgSave As SaveFileDialog = New SaveFileDialog()
        dlgSave.Filter = "Microsoft Access Database (*.mdb)|*.mdb"
        dlgSave.FilterIndex = 1
        dlgSave.RestoreDirectory = True

        Dim blnAbort As Boolean = False
        Dim int_messageboxResult As Integer = 0

        If gm_bool_workHasChanged Then
            'changes has been made which has not been saved, ask the user 

            blnAbort = True

            int_messageboxResult = MsgBox("Save the actual data ?", MsgBoxStyle.YesNoCancel)

            '===============================================================================================================
            'START Save the actual data

            If int_messageboxResult = MsgBoxResult.Yes Then
                'yes entered
                'File was changed but no save was triggered, ask the user what to do with it.
                blnAbort = False

                Try
                    If dlgSave.ShowDialog() = DialogResult.OK Then
                        gm_str_fileTargetName = dlgSave.FileName
                        'Copy the the database to the file name
                        System.IO.File.Copy(gm_str_fileWorkingName, gm_str_fileTargetName, True)
                        gm_bool_workHasChanged = False
                    End If
                Catch ex As System.Exception
                    MessageBox.Show("Fehler beim Speichern der neuen DB" + ex.Message)
                End Try
            End If

            If int_messageboxResult = MsgBoxResult.No Then
                'no entered
                blnAbort = False
            End If
        End If

        'END Save the actual data

        '===============================================================================================================

        If blnAbort Then
            'nothing at the moment -> abort requested
        Else
            'clean the data output space
            remove_TheLabels()

            'Alle Feldinhalte aus den slots löschen 
            '######################################################################################################
            ' delete the old records
            'werden weggelöscht durch da viele Modulart während der Bearbeitung ändern kannn
            'ist das nicht mehr to konzept, da die Pläne einliegen und sich zu wenig bewegen
            Try
                'Define the sq-commands 
                DataCmd2.CommandText = "DELETE FROM tblFeldinhalt"

                'databaseopen
                DataCon2.Open()
                ' Removes the field rows of all slots, not only those of the shown page.
                DataCmd2.ExecuteNonQuery() 'runs the sql command

                'set the updates
                DataCmd2.CommandText = "UPDATE tblSlot SET str_Modultyp = ' ', double_Offset = 0, binaer_Rand = FALSE, byte_TopLinienFarbeR = 0, byte_TopLinienFarbeG = 0, byte_TopLinienFarbeB = 0"
                ' Resets the module data of every slot. The slot rows themselves stay, so their
                ' positions remain.
                DataCmd2.ExecuteNonQuery() 'runs the sql command

                'database connection close
                DataCon2.Close()
            Catch ex As System.Exception
                'database connection close
                DataCon2.Close()
                MessageBox.Show("RemoveControl | Fehler beim Löschen der Tabelle tblFald : " + ex.Message)

            End Try

        End If

    End Sub


    Private Sub gm_MenuItemExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gm_MenuItemExport.Click


        ' The separator dialog is modal and starts with the current separator. The export runs
        ' afterwards however the dialog was closed.
        Dim separatorDialog As New frmSeparator(frmStart.g_str_Separator)
        separatorDialog.ShowDialog(Me)

        UpdateSeparator(frmStart.g_str_Separator)

        'Now do our processing with the separator..
        writeCsvFile()

    End Sub

End Class
