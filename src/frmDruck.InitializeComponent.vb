Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports NorveNo.clsSprache

Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDruck))
        Me.ddlSp01 = New System.Windows.Forms.ComboBox
        Me.ddlSp03 = New System.Windows.Forms.ComboBox
        Me.ddlSp04 = New System.Windows.Forms.ComboBox
        Me.ddlSp05 = New System.Windows.Forms.ComboBox
        Me.ddlSp07 = New System.Windows.Forms.ComboBox
        Me.ddlSp06 = New System.Windows.Forms.ComboBox
        Me.ddlSp14 = New System.Windows.Forms.ComboBox
        Me.ddlSp13 = New System.Windows.Forms.ComboBox
        Me.ddlSp12 = New System.Windows.Forms.ComboBox
        Me.ddlSp11 = New System.Windows.Forms.ComboBox
        Me.ddlSp10 = New System.Windows.Forms.ComboBox
        Me.ddlSp09 = New System.Windows.Forms.ComboBox
        Me.ddlSp08 = New System.Windows.Forms.ComboBox
        Me.ddlSp21 = New System.Windows.Forms.ComboBox
        Me.ddlSp20 = New System.Windows.Forms.ComboBox
        Me.ddlSp19 = New System.Windows.Forms.ComboBox
        Me.ddlSp18 = New System.Windows.Forms.ComboBox
        Me.ddlSp17 = New System.Windows.Forms.ComboBox
        Me.ddlSp16 = New System.Windows.Forms.ComboBox
        Me.ddlSp15 = New System.Windows.Forms.ComboBox
        Me.ddlSp28 = New System.Windows.Forms.ComboBox
        Me.ddlSp27 = New System.Windows.Forms.ComboBox
        Me.ddlSp26 = New System.Windows.Forms.ComboBox
        Me.ddlSp25 = New System.Windows.Forms.ComboBox
        Me.ddlSp24 = New System.Windows.Forms.ComboBox
        Me.ddlSp23 = New System.Windows.Forms.ComboBox
        Me.ddlSp02 = New System.Windows.Forms.ComboBox
        Me.ddlSp22 = New System.Windows.Forms.ComboBox
        Me.MenuItems = New System.Windows.Forms.MainMenu(Me.components)
        Me.ItemDatei = New System.Windows.Forms.MenuItem
        Me.MenuItemOpenFile = New System.Windows.Forms.MenuItem
        Me.MenuItemSave = New System.Windows.Forms.MenuItem
        Me.MenuItemClose = New System.Windows.Forms.MenuItem
        Me.gm_MenuItemExport = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.ItemSeiteeinrichten = New System.Windows.Forms.MenuItem
        Me.ItemVorschau = New System.Windows.Forms.MenuItem
        Me.ItemDrucken = New System.Windows.Forms.MenuItem
        Me.ItemBeenden = New System.Windows.Forms.MenuItem
        Me.ItemFormat = New System.Windows.Forms.MenuItem
        Me.ItemSchriftart = New System.Windows.Forms.MenuItem
        Me.ItemSchriftartFeld = New System.Windows.Forms.MenuItem
        Me.ItemSchriftartSpalte = New System.Windows.Forms.MenuItem
        Me.gm_ItemSchriftartPage = New System.Windows.Forms.MenuItem
        Me.ItemSchriftartFormular = New System.Windows.Forms.MenuItem
        Me.ItemSchriftfarbe = New System.Windows.Forms.MenuItem
        Me.ItemSchriftfarbeFeld = New System.Windows.Forms.MenuItem
        Me.ItemSchriftfarbeSpalte = New System.Windows.Forms.MenuItem
        Me.gm_ItemSchriftfarbePage = New System.Windows.Forms.MenuItem
        Me.ItemSchriftfarbeFormular = New System.Windows.Forms.MenuItem
        Me.ItemLinienfarbe = New System.Windows.Forms.MenuItem
        Me.ItemLinienfarbeoberhalb = New System.Windows.Forms.MenuItem
        Me.ItemLinienfarbeunterhalb = New System.Windows.Forms.MenuItem
        Me.ItemLinienfarbeSpalte = New System.Windows.Forms.MenuItem
        Me.gm_ItemLinienfarbePage = New System.Windows.Forms.MenuItem
        Me.ItemLinienfarbeFormular = New System.Windows.Forms.MenuItem
        Me.ItemMehrzeilig = New System.Windows.Forms.MenuItem
        Me.ItemMehrzeiligFeld = New System.Windows.Forms.MenuItem
        Me.ItemMehrzeiligSpalte = New System.Windows.Forms.MenuItem
        Me.gm_ItemMehrzeiligPage = New System.Windows.Forms.MenuItem
        Me.ItemMehrzeiligFormular = New System.Windows.Forms.MenuItem
        Me.ItemRand = New System.Windows.Forms.MenuItem
        Me.MenuItemLanguage = New System.Windows.Forms.MenuItem
        Me.MenuItemLanguage1 = New System.Windows.Forms.MenuItem
        Me.MenuItemLanguage2 = New System.Windows.Forms.MenuItem
        Me.MenuItemLanguage3 = New System.Windows.Forms.MenuItem
        Me.MenuItemLanguage4 = New System.Windows.Forms.MenuItem
        Me.MenuItemLanguage5 = New System.Windows.Forms.MenuItem
        Me.MenuItemLanguage6 = New System.Windows.Forms.MenuItem
        Me.MenuItemLanguage7 = New System.Windows.Forms.MenuItem
        Me.MenuItemLanguage8 = New System.Windows.Forms.MenuItem
        Me.ItemInfo = New System.Windows.Forms.MenuItem
        Me.MyPrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog
        Me.MyPrintForm = New TMGDevelopment.Windows.Forms.PrintForm(Me.components)
        Me.MyPanel = New System.Windows.Forms.Panel
        Me.Label_hiddenForFocus = New System.Windows.Forms.Label
        Me.MyPrintDialog = New System.Windows.Forms.PrintDialog
        Me.MyPageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.DataCon2 = New System.Data.OleDb.OleDbConnection
        Me.DataCmd2 = New System.Data.OleDb.OleDbCommand
        Me.SuspendLayout()
        '
        'ddlSp01
        '
        Me.ddlSp01.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp01.DropDownWidth = 120
        Me.ddlSp01.Items.AddRange(New Object() {"-"})
        Me.ddlSp01.Location = New System.Drawing.Point(8, 8)
        Me.ddlSp01.Name = "ddlSp01"
        Me.ddlSp01.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp01.TabIndex = 1
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp01, False)
        '
        'ddlSp03
        '
        Me.ddlSp03.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp03.DropDownWidth = 120
        Me.ddlSp03.Items.AddRange(New Object() {"-"})
        Me.ddlSp03.Location = New System.Drawing.Point(213, 8)
        Me.ddlSp03.Name = "ddlSp03"
        Me.ddlSp03.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp03.TabIndex = 3
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp03, False)
        '
        'ddlSp04
        '
        Me.ddlSp04.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp04.DropDownWidth = 120
        Me.ddlSp04.Items.AddRange(New Object() {"-"})
        Me.ddlSp04.Location = New System.Drawing.Point(315, 8)
        Me.ddlSp04.Name = "ddlSp04"
        Me.ddlSp04.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp04.TabIndex = 4
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp04, False)
        '
        'ddlSp05
        '
        Me.ddlSp05.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp05.DropDownWidth = 120
        Me.ddlSp05.Items.AddRange(New Object() {"-"})
        Me.ddlSp05.Location = New System.Drawing.Point(418, 8)
        Me.ddlSp05.Name = "ddlSp05"
        Me.ddlSp05.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp05.TabIndex = 5
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp05, False)
        '
        'ddlSp07
        '
        Me.ddlSp07.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp07.DropDownWidth = 120
        Me.ddlSp07.Items.AddRange(New Object() {"-"})
        Me.ddlSp07.Location = New System.Drawing.Point(622, 8)
        Me.ddlSp07.Name = "ddlSp07"
        Me.ddlSp07.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp07.TabIndex = 7
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp07, False)
        '
        'ddlSp06
        '
        Me.ddlSp06.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp06.DropDownWidth = 120
        Me.ddlSp06.Items.AddRange(New Object() {"-"})
        Me.ddlSp06.Location = New System.Drawing.Point(520, 8)
        Me.ddlSp06.Name = "ddlSp06"
        Me.ddlSp06.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp06.TabIndex = 6
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp06, False)
        '
        'ddlSp14
        '
        Me.ddlSp14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp14.DropDownWidth = 120
        Me.ddlSp14.Items.AddRange(New Object() {"-"})
        Me.ddlSp14.Location = New System.Drawing.Point(622, 260)
        Me.ddlSp14.Name = "ddlSp14"
        Me.ddlSp14.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp14.TabIndex = 14
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp14, False)
        '
        'ddlSp13
        '
        Me.ddlSp13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp13.DropDownWidth = 120
        Me.ddlSp13.Items.AddRange(New Object() {"-"})
        Me.ddlSp13.Location = New System.Drawing.Point(520, 261)
        Me.ddlSp13.Name = "ddlSp13"
        Me.ddlSp13.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp13.TabIndex = 13
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp13, False)
        '
        'ddlSp12
        '
        Me.ddlSp12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp12.DropDownWidth = 120
        Me.ddlSp12.Items.AddRange(New Object() {"-"})
        Me.ddlSp12.Location = New System.Drawing.Point(418, 260)
        Me.ddlSp12.Name = "ddlSp12"
        Me.ddlSp12.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp12.TabIndex = 12
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp12, False)
        '
        'ddlSp11
        '
        Me.ddlSp11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp11.DropDownWidth = 120
        Me.ddlSp11.Items.AddRange(New Object() {"-"})
        Me.ddlSp11.Location = New System.Drawing.Point(315, 261)
        Me.ddlSp11.Name = "ddlSp11"
        Me.ddlSp11.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp11.TabIndex = 11
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp11, False)
        '
        'ddlSp10
        '
        Me.ddlSp10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp10.DropDownWidth = 120
        Me.ddlSp10.Items.AddRange(New Object() {"-"})
        Me.ddlSp10.Location = New System.Drawing.Point(213, 260)
        Me.ddlSp10.Name = "ddlSp10"
        Me.ddlSp10.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp10.TabIndex = 10
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp10, False)
        '
        'ddlSp09
        '
        Me.ddlSp09.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp09.DropDownWidth = 120
        Me.ddlSp09.Items.AddRange(New Object() {"-"})
        Me.ddlSp09.Location = New System.Drawing.Point(111, 260)
        Me.ddlSp09.Name = "ddlSp09"
        Me.ddlSp09.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp09.TabIndex = 9
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp09, False)
        '
        'ddlSp08
        '
        Me.ddlSp08.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp08.DropDownWidth = 120
        Me.ddlSp08.Items.AddRange(New Object() {"-"})
        Me.ddlSp08.Location = New System.Drawing.Point(8, 260)
        Me.ddlSp08.Name = "ddlSp08"
        Me.ddlSp08.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp08.TabIndex = 8
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp08, False)
        '
        'ddlSp21
        '
        Me.ddlSp21.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp21.DropDownWidth = 120
        Me.ddlSp21.Items.AddRange(New Object() {"-"})
        Me.ddlSp21.Location = New System.Drawing.Point(622, 510)
        Me.ddlSp21.Name = "ddlSp21"
        Me.ddlSp21.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp21.TabIndex = 21
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp21, False)
        '
        'ddlSp20
        '
        Me.ddlSp20.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp20.DropDownWidth = 120
        Me.ddlSp20.Items.AddRange(New Object() {"-"})
        Me.ddlSp20.Location = New System.Drawing.Point(520, 510)
        Me.ddlSp20.Name = "ddlSp20"
        Me.ddlSp20.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp20.TabIndex = 20
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp20, False)
        '
        'ddlSp19
        '
        Me.ddlSp19.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp19.DropDownWidth = 120
        Me.ddlSp19.Items.AddRange(New Object() {"-"})
        Me.ddlSp19.Location = New System.Drawing.Point(418, 510)
        Me.ddlSp19.Name = "ddlSp19"
        Me.ddlSp19.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp19.TabIndex = 19
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp19, False)
        '
        'ddlSp18
        '
        Me.ddlSp18.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp18.DropDownWidth = 120
        Me.ddlSp18.Items.AddRange(New Object() {"-"})
        Me.ddlSp18.Location = New System.Drawing.Point(315, 510)
        Me.ddlSp18.Name = "ddlSp18"
        Me.ddlSp18.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp18.TabIndex = 18
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp18, False)
        '
        'ddlSp17
        '
        Me.ddlSp17.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp17.DropDownWidth = 120
        Me.ddlSp17.Items.AddRange(New Object() {"-"})
        Me.ddlSp17.Location = New System.Drawing.Point(213, 510)
        Me.ddlSp17.Name = "ddlSp17"
        Me.ddlSp17.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp17.TabIndex = 17
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp17, False)
        '
        'ddlSp16
        '
        Me.ddlSp16.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp16.DropDownWidth = 120
        Me.ddlSp16.Items.AddRange(New Object() {"-"})
        Me.ddlSp16.Location = New System.Drawing.Point(111, 510)
        Me.ddlSp16.Name = "ddlSp16"
        Me.ddlSp16.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp16.TabIndex = 16
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp16, False)
        '
        'ddlSp15
        '
        Me.ddlSp15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp15.DropDownWidth = 120
        Me.ddlSp15.Items.AddRange(New Object() {"-"})
        Me.ddlSp15.Location = New System.Drawing.Point(8, 510)
        Me.ddlSp15.Name = "ddlSp15"
        Me.ddlSp15.Size = New System.Drawing.Size(92, 21)
        Me.ddlSp15.TabIndex = 15
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp15, False)
        '
        'ddlSp28
        '
        Me.ddlSp28.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp28.DropDownWidth = 120
        Me.ddlSp28.Items.AddRange(New Object() {"-"})
        Me.ddlSp28.Location = New System.Drawing.Point(622, 760)
        Me.ddlSp28.Name = "ddlSp28"
        Me.ddlSp28.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp28.TabIndex = 28
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp28, False)
        '
        'ddlSp27
        '
        Me.ddlSp27.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp27.DropDownWidth = 120
        Me.ddlSp27.Items.AddRange(New Object() {"-"})
        Me.ddlSp27.Location = New System.Drawing.Point(520, 760)
        Me.ddlSp27.Name = "ddlSp27"
        Me.ddlSp27.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp27.TabIndex = 27
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp27, False)
        '
        'ddlSp26
        '
        Me.ddlSp26.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp26.DropDownWidth = 120
        Me.ddlSp26.Items.AddRange(New Object() {"-"})
        Me.ddlSp26.Location = New System.Drawing.Point(418, 760)
        Me.ddlSp26.Name = "ddlSp26"
        Me.ddlSp26.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp26.TabIndex = 26
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp26, False)
        '
        'ddlSp25
        '
        Me.ddlSp25.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp25.DropDownWidth = 120
        Me.ddlSp25.Items.AddRange(New Object() {"-"})
        Me.ddlSp25.Location = New System.Drawing.Point(315, 760)
        Me.ddlSp25.Name = "ddlSp25"
        Me.ddlSp25.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp25.TabIndex = 25
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp25, False)
        '
        'ddlSp24
        '
        Me.ddlSp24.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp24.DropDownWidth = 120
        Me.ddlSp24.Items.AddRange(New Object() {"-"})
        Me.ddlSp24.Location = New System.Drawing.Point(213, 760)
        Me.ddlSp24.Name = "ddlSp24"
        Me.ddlSp24.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp24.TabIndex = 24
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp24, False)
        '
        'ddlSp23
        '
        Me.ddlSp23.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp23.DropDownWidth = 120
        Me.ddlSp23.Items.AddRange(New Object() {"-"})
        Me.ddlSp23.Location = New System.Drawing.Point(111, 760)
        Me.ddlSp23.Name = "ddlSp23"
        Me.ddlSp23.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp23.TabIndex = 23
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp23, False)
        '
        'ddlSp02
        '
        Me.ddlSp02.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp02.DropDownWidth = 120
        Me.ddlSp02.Items.AddRange(New Object() {"-"})
        Me.ddlSp02.Location = New System.Drawing.Point(111, 8)
        Me.ddlSp02.Name = "ddlSp02"
        Me.ddlSp02.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp02.TabIndex = 2
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp02, False)
        '
        'ddlSp22
        '
        Me.ddlSp22.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ddlSp22.DropDownWidth = 120
        Me.ddlSp22.Items.AddRange(New Object() {"-"})
        Me.ddlSp22.Location = New System.Drawing.Point(8, 760)
        Me.ddlSp22.Name = "ddlSp22"
        Me.ddlSp22.Size = New System.Drawing.Size(94, 21)
        Me.ddlSp22.TabIndex = 22
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.ddlSp22, False)
        '
        'MenuItems
        '
        Me.MenuItems.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ItemDatei, Me.ItemFormat, Me.MenuItemLanguage, Me.ItemInfo})
        '
        'ItemDatei
        '
        Me.ItemDatei.Index = 0
        Me.ItemDatei.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemOpenFile, Me.MenuItemSave, Me.gm_MenuItemExport, Me.MenuItemClose, Me.MenuItem1, Me.ItemSeiteeinrichten, Me.ItemVorschau, Me.ItemDrucken, Me.ItemBeenden})
        Me.ItemDatei.Text = "Datei"
        '
        'MenuItemOpenFile
        '
        Me.MenuItemOpenFile.Index = 0
        Me.MenuItemOpenFile.Text = "Öffnen"
        '
        'MenuItemSave
        '
        Me.MenuItemSave.Index = 1
        Me.MenuItemSave.Text = "Speichern"
        '
        'gm_MenuItemExport
        '
        Me.gm_MenuItemExport.Index = 2
        Me.gm_MenuItemExport.Text = "Export"
        '
        'MenuItemClose
        '
        Me.MenuItemClose.Index = 3
        Me.MenuItemClose.Text = "Schliessen"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'ItemSeiteeinrichten
        '
        Me.ItemSeiteeinrichten.Index = 5
        Me.ItemSeiteeinrichten.Text = "Seite einrichten"
        '
        'ItemVorschau
        '
        Me.ItemVorschau.Index = 6
        Me.ItemVorschau.Text = "Vorschau"
        '
        'ItemDrucken
        '
        Me.ItemDrucken.Index = 7
        Me.ItemDrucken.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.ItemDrucken.ShowShortcut = False
        Me.ItemDrucken.Text = "Drucken"
        '
        'ItemBeenden
        '
        Me.ItemBeenden.Index = 8
        Me.ItemBeenden.Text = "Beenden"
        '
        'ItemFormat
        '
        Me.ItemFormat.Index = 1
        Me.ItemFormat.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ItemSchriftart, Me.ItemSchriftfarbe, Me.ItemLinienfarbe, Me.ItemMehrzeilig, Me.ItemRand})
        Me.ItemFormat.Text = "Format"
        '
        'ItemSchriftart
        '
        Me.ItemSchriftart.Index = 0
        Me.ItemSchriftart.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ItemSchriftartFeld, Me.ItemSchriftartSpalte, Me.gm_ItemSchriftartPage, Me.ItemSchriftartFormular})
        Me.ItemSchriftart.Text = "Schriftart"
        '
        'ItemSchriftartFeld
        '
        Me.ItemSchriftartFeld.Index = 0
        Me.ItemSchriftartFeld.Text = "Feld"
        '
        'ItemSchriftartSpalte
        '
        Me.ItemSchriftartSpalte.Index = 1
        Me.ItemSchriftartSpalte.Text = "Spalte"
        '
        'gm_ItemSchriftartPage
        '
        Me.gm_ItemSchriftartPage.Index = 2
        Me.gm_ItemSchriftartPage.Text = "Page"
        '
        'ItemSchriftartFormular
        '
        Me.ItemSchriftartFormular.Index = 3
        Me.ItemSchriftartFormular.Text = "Formular"
        Me.ItemSchriftartFormular.Visible = False
        '
        'ItemSchriftfarbe
        '
        Me.ItemSchriftfarbe.Index = 1
        Me.ItemSchriftfarbe.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ItemSchriftfarbeFeld, Me.ItemSchriftfarbeSpalte, Me.gm_ItemSchriftfarbePage, Me.ItemSchriftfarbeFormular})
        Me.ItemSchriftfarbe.Text = "Schriftfarbe"
        '
        'ItemSchriftfarbeFeld
        '
        Me.ItemSchriftfarbeFeld.Index = 0
        Me.ItemSchriftfarbeFeld.Text = "Feld"
        '
        'ItemSchriftfarbeSpalte
        '
        Me.ItemSchriftfarbeSpalte.Index = 1
        Me.ItemSchriftfarbeSpalte.Text = "Spalte"
        '
        'gm_ItemSchriftfarbePage
        '
        Me.gm_ItemSchriftfarbePage.Index = 2
        Me.gm_ItemSchriftfarbePage.Text = "Page"
        '
        'ItemSchriftfarbeFormular
        '
        Me.ItemSchriftfarbeFormular.Index = 3
        Me.ItemSchriftfarbeFormular.Text = "Formular"
        Me.ItemSchriftfarbeFormular.Visible = False
        '
        'ItemLinienfarbe
        '
        Me.ItemLinienfarbe.Index = 2
        Me.ItemLinienfarbe.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ItemLinienfarbeoberhalb, Me.ItemLinienfarbeunterhalb, Me.ItemLinienfarbeSpalte, Me.gm_ItemLinienfarbePage, Me.ItemLinienfarbeFormular})
        Me.ItemLinienfarbe.Text = "Linienfarbe"
        '
        'ItemLinienfarbeoberhalb
        '
        Me.ItemLinienfarbeoberhalb.Index = 0
        Me.ItemLinienfarbeoberhalb.Text = "oberhalb"
        '
        'ItemLinienfarbeunterhalb
        '
        Me.ItemLinienfarbeunterhalb.Index = 1
        Me.ItemLinienfarbeunterhalb.Text = "unterhalb"
        '
        'ItemLinienfarbeSpalte
        '
        Me.ItemLinienfarbeSpalte.Index = 2
        Me.ItemLinienfarbeSpalte.Text = "Spalte"
        '
        'gm_ItemLinienfarbePage
        '
        Me.gm_ItemLinienfarbePage.Index = 3
        Me.gm_ItemLinienfarbePage.Text = "Page"
        '
        'ItemLinienfarbeFormular
        '
        Me.ItemLinienfarbeFormular.Index = 4
        Me.ItemLinienfarbeFormular.Text = "Formular"
        Me.ItemLinienfarbeFormular.Visible = False
        '
        'ItemMehrzeilig
        '
        Me.ItemMehrzeilig.Index = 3
        Me.ItemMehrzeilig.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ItemMehrzeiligFeld, Me.ItemMehrzeiligSpalte, Me.gm_ItemMehrzeiligPage, Me.ItemMehrzeiligFormular})
        Me.ItemMehrzeilig.Text = "Mehrzeilig"
        '
        'ItemMehrzeiligFeld
        '
        Me.ItemMehrzeiligFeld.Index = 0
        Me.ItemMehrzeiligFeld.Text = "Feld"
        Me.ItemMehrzeiligFeld.Visible = False
        '
        'ItemMehrzeiligSpalte
        '
        Me.ItemMehrzeiligSpalte.Index = 1
        Me.ItemMehrzeiligSpalte.Text = "Spalte"
        Me.ItemMehrzeiligSpalte.Visible = False
        '
        'gm_ItemMehrzeiligPage
        '
        Me.gm_ItemMehrzeiligPage.Index = 2
        Me.gm_ItemMehrzeiligPage.Text = "Page"
        '
        'ItemMehrzeiligFormular
        '
        Me.ItemMehrzeiligFormular.Index = 3
        Me.ItemMehrzeiligFormular.Text = "Formular"
        Me.ItemMehrzeiligFormular.Visible = False
        '
        'ItemRand
        '
        Me.ItemRand.Index = 4
        Me.ItemRand.Text = "Rand"
        '
        'MenuItemLanguage
        '
        Me.MenuItemLanguage.Index = 2
        Me.MenuItemLanguage.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemLanguage1, Me.MenuItemLanguage2, Me.MenuItemLanguage3, Me.MenuItemLanguage4, Me.MenuItemLanguage5, Me.MenuItemLanguage6, Me.MenuItemLanguage7, Me.MenuItemLanguage8})
        Me.MenuItemLanguage.Text = "Sprache"
        '
        'MenuItemLanguage1
        '
        Me.MenuItemLanguage1.Index = 0
        Me.MenuItemLanguage1.Text = "Sprache1"
        '
        'MenuItemLanguage2
        '
        Me.MenuItemLanguage2.Index = 1
        Me.MenuItemLanguage2.Text = "Sprache2"
        '
        'MenuItemLanguage3
        '
        Me.MenuItemLanguage3.Index = 2
        Me.MenuItemLanguage3.Text = "Sprache3"
        '
        'MenuItemLanguage4
        '
        Me.MenuItemLanguage4.Index = 3
        Me.MenuItemLanguage4.Text = "Sprache4"
        '
        'MenuItemLanguage5
        '
        Me.MenuItemLanguage5.Index = 4
        Me.MenuItemLanguage5.Text = "Sprache5"
        '
        'MenuItemLanguage6
        '
        Me.MenuItemLanguage6.Index = 5
        Me.MenuItemLanguage6.Text = "Sprache6"
        '
        'MenuItemLanguage7
        '
        Me.MenuItemLanguage7.Index = 6
        Me.MenuItemLanguage7.Text = "Sprache7"
        '
        'MenuItemLanguage8
        '
        Me.MenuItemLanguage8.Index = 7
        Me.MenuItemLanguage8.Text = "Sprache8"
        '
        'ItemInfo
        '
        Me.ItemInfo.Index = 3
        Me.ItemInfo.Text = "Info"
        '
        'MyPrintPreviewDialog
        '
        Me.MyPrintPreviewDialog.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.MyPrintPreviewDialog.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.MyPrintForm.SetBackColorWhilePrinting(Me.MyPrintPreviewDialog, System.Drawing.Color.Empty)
        Me.MyPrintPreviewDialog.ClientSize = New System.Drawing.Size(400, 300)
        Me.MyPrintPreviewDialog.Document = Me.MyPrintForm
        Me.MyPrintPreviewDialog.Enabled = True
        Me.MyPrintPreviewDialog.Icon = CType(resources.GetObject("MyPrintPreviewDialog.Icon"), System.Drawing.Icon)
        Me.MyPrintPreviewDialog.Name = "MyPrintPreviewDialog"
        Me.MyPrintPreviewDialog.Visible = False
        '
        'MyPrintForm
        '
        Me.MyPrintForm.AutoFit = TMGDevelopment.Windows.Forms.PageElement.Body
        Me.MyPrintForm.BodyContainer = Me
        Me.MyPrintForm.CenterStyle = TMGDevelopment.Windows.Forms.CenterStyle.Horizontally
        Me.MyPrintForm.DocumentName = "Bezeichnungsstreifen"
        '
        'MyPanel
        '
        Me.MyPanel.BackColor = System.Drawing.Color.Transparent
        Me.MyPanel.Location = New System.Drawing.Point(8, 1020)
        Me.MyPanel.Name = "MyPanel"
        Me.MyPanel.Size = New System.Drawing.Size(700, 1)
        Me.MyPanel.TabIndex = 29
        Me.MyPrintForm.SetVisibleWhilePrinting(Me.MyPanel, False)
        '
        'Label_hiddenForFocus
        '
        Me.Label_hiddenForFocus.AutoSize = True
        Me.Label_hiddenForFocus.ForeColor = System.Drawing.Color.Black
        Me.Label_hiddenForFocus.Location = New System.Drawing.Point(5, -8)
        Me.Label_hiddenForFocus.Name = "Label_hiddenForFocus"
        Me.Label_hiddenForFocus.Size = New System.Drawing.Size(0, 13)
        Me.Label_hiddenForFocus.TabIndex = 30
        '
        'MyPrintDialog
        '
        Me.MyPrintDialog.Document = Me.MyPrintForm
        '
        'MyPageSetupDialog
        '
        Me.MyPageSetupDialog.AllowOrientation = False
        Me.MyPageSetupDialog.Document = Me.MyPrintForm
        Me.MyPageSetupDialog.ShowNetwork = False
        '
        'DataCon2
        '
        Me.DataCon2.ConnectionString = resources.GetString("DataCon2.ConnectionString")
        '
        'DataCmd2
        '
        Me.DataCmd2.Connection = Me.DataCon2
        '
        'frmDruck
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(742, 503)
        Me.Controls.Add(Me.Label_hiddenForFocus)
        Me.Controls.Add(Me.MyPanel)
        Me.Controls.Add(Me.ddlSp22)
        Me.Controls.Add(Me.ddlSp02)
        Me.Controls.Add(Me.ddlSp28)
        Me.Controls.Add(Me.ddlSp27)
        Me.Controls.Add(Me.ddlSp26)
        Me.Controls.Add(Me.ddlSp25)
        Me.Controls.Add(Me.ddlSp24)
        Me.Controls.Add(Me.ddlSp23)
        Me.Controls.Add(Me.ddlSp21)
        Me.Controls.Add(Me.ddlSp20)
        Me.Controls.Add(Me.ddlSp19)
        Me.Controls.Add(Me.ddlSp18)
        Me.Controls.Add(Me.ddlSp17)
        Me.Controls.Add(Me.ddlSp16)
        Me.Controls.Add(Me.ddlSp15)
        Me.Controls.Add(Me.ddlSp14)
        Me.Controls.Add(Me.ddlSp13)
        Me.Controls.Add(Me.ddlSp12)
        Me.Controls.Add(Me.ddlSp11)
        Me.Controls.Add(Me.ddlSp10)
        Me.Controls.Add(Me.ddlSp09)
        Me.Controls.Add(Me.ddlSp08)
        Me.Controls.Add(Me.ddlSp07)
        Me.Controls.Add(Me.ddlSp06)
        Me.Controls.Add(Me.ddlSp05)
        Me.Controls.Add(Me.ddlSp04)
        Me.Controls.Add(Me.ddlSp03)
        Me.Controls.Add(Me.ddlSp01)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(1, 1)
        Me.MaximumSize = New System.Drawing.Size(750, 1500)
        Me.Menu = Me.MenuItems
        Me.MinimumSize = New System.Drawing.Size(1, 1)
        Me.Name = "frmDruck"
        Me.Text = "S-LabelCreator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
