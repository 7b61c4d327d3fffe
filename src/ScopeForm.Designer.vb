<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScopeForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScopeForm))
        Me.pnlToolbox = New System.Windows.Forms.Panel()
        Me.lvProperties = New System.Windows.Forms.ListView()
        Me.chName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.pnlScope = New System.Windows.Forms.Panel()
        Me.cmnuCharge = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculateForceLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertChargeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertChargeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetChargeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChargeScope = New Electroscope.ChargeScope()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.pnlOutput = New System.Windows.Forms.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearAllItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowChargesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WithSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WithoutSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideChargesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElectricFieldVectorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForceLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.HideAllLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowAllLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToggleAllLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolboxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.FieldPresetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerySparceLongToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerySparceExicitedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SparceCalmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SparceExcitedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DenseQuickToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VeryDeseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaximumDensityCPUIntensiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ElectricFieldSteppingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaxFieldLengthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldLineTraceCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.RenderQualityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HighToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HighSpeedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AntiAliasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChargeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChargedSurfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestChargeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChargeArraysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveCurrentViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ElectroStaticLenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlternatingChargesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DipoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WhyIsItSlowToRefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutElectroscopeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnimationTestsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Test01ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ssMain = New System.Windows.Forms.StatusStrip()
        Me.tsStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlToolbox.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.pnlScope.SuspendLayout()
        Me.cmnuCharge.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlToolbox
        '
        Me.pnlToolbox.BackColor = System.Drawing.SystemColors.MenuBar
        Me.pnlToolbox.Controls.Add(Me.lvProperties)
        Me.pnlToolbox.Controls.Add(Me.Label1)
        Me.pnlToolbox.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlToolbox.Location = New System.Drawing.Point(0, 24)
        Me.pnlToolbox.Name = "pnlToolbox"
        Me.pnlToolbox.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlToolbox.Size = New System.Drawing.Size(167, 211)
        Me.pnlToolbox.TabIndex = 0
        '
        'lvProperties
        '
        Me.lvProperties.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName, Me.chValue})
        Me.lvProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvProperties.FullRowSelect = True
        Me.lvProperties.GridLines = True
        Me.lvProperties.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvProperties.HideSelection = False
        Me.lvProperties.Location = New System.Drawing.Point(2, 25)
        Me.lvProperties.Name = "lvProperties"
        Me.lvProperties.Size = New System.Drawing.Size(163, 184)
        Me.lvProperties.TabIndex = 1
        Me.lvProperties.UseCompatibleStateImageBehavior = False
        Me.lvProperties.View = System.Windows.Forms.View.Details
        '
        'chName
        '
        Me.chName.Text = "Name"
        Me.chName.Width = 81
        '
        'chValue
        '
        Me.chValue.Text = "Value"
        Me.chValue.Width = 78
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = " Properties"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.pnlScope)
        Me.pnlBody.Controls.Add(Me.Splitter2)
        Me.pnlBody.Controls.Add(Me.pnlOutput)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(170, 24)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(404, 211)
        Me.pnlBody.TabIndex = 1
        '
        'pnlScope
        '
        Me.pnlScope.BackColor = System.Drawing.SystemColors.Window
        Me.pnlScope.ContextMenuStrip = Me.cmnuCharge
        Me.pnlScope.Controls.Add(Me.ChargeScope)
        Me.pnlScope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlScope.Location = New System.Drawing.Point(0, 0)
        Me.pnlScope.Name = "pnlScope"
        Me.pnlScope.Size = New System.Drawing.Size(404, 198)
        Me.pnlScope.TabIndex = 0
        '
        'cmnuCharge
        '
        Me.cmnuCharge.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem1, Me.CalculateForceLinesToolStripMenuItem, Me.ToolStripMenuItem7, Me.InsertChargeToolStripMenuItem, Me.InsertChargeToolStripMenuItem1, Me.ToolStripMenuItem11, Me.SetToolStripMenuItem, Me.SetChargeToolStripMenuItem})
        Me.cmnuCharge.Name = "cmnuCharge"
        Me.cmnuCharge.Size = New System.Drawing.Size(186, 148)
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'CalculateForceLinesToolStripMenuItem
        '
        Me.CalculateForceLinesToolStripMenuItem.Name = "CalculateForceLinesToolStripMenuItem"
        Me.CalculateForceLinesToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CalculateForceLinesToolStripMenuItem.Text = "Calculate Force Lines"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(182, 6)
        '
        'InsertChargeToolStripMenuItem
        '
        Me.InsertChargeToolStripMenuItem.Name = "InsertChargeToolStripMenuItem"
        Me.InsertChargeToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.InsertChargeToolStripMenuItem.Text = "Insert &Charge ( + )"
        '
        'InsertChargeToolStripMenuItem1
        '
        Me.InsertChargeToolStripMenuItem1.Name = "InsertChargeToolStripMenuItem1"
        Me.InsertChargeToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.InsertChargeToolStripMenuItem1.Text = "Insert C&harge ( - )"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(182, 6)
        '
        'SetToolStripMenuItem
        '
        Me.SetToolStripMenuItem.Name = "SetToolStripMenuItem"
        Me.SetToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SetToolStripMenuItem.Text = "Set &Position..."
        '
        'SetChargeToolStripMenuItem
        '
        Me.SetChargeToolStripMenuItem.Name = "SetChargeToolStripMenuItem"
        Me.SetChargeToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SetChargeToolStripMenuItem.Text = "Set Charge..."
        '
        'ChargeScope
        '
        Me.ChargeScope.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ChargeScope.CausesValidation = False
        Me.ChargeScope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChargeScope.Location = New System.Drawing.Point(0, 0)
        Me.ChargeScope.Name = "ChargeScope"
        Me.ChargeScope.Size = New System.Drawing.Size(404, 198)
        Me.ChargeScope.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.ChargeScope.TabIndex = 0
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(0, 198)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(404, 3)
        Me.Splitter2.TabIndex = 2
        Me.Splitter2.TabStop = False
        '
        'pnlOutput
        '
        Me.pnlOutput.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.pnlOutput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOutput.Location = New System.Drawing.Point(0, 201)
        Me.pnlOutput.Name = "pnlOutput"
        Me.pnlOutput.Size = New System.Drawing.Size(404, 10)
        Me.pnlOutput.TabIndex = 1
        Me.pnlOutput.Visible = False
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(167, 24)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 211)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.InsertToolStripMenuItem, Me.ChargeArraysToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(574, 24)
        Me.mnuMain.TabIndex = 3
        Me.mnuMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewSystemToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveSystemToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewSystemToolStripMenuItem
        '
        Me.NewSystemToolStripMenuItem.Name = "NewSystemToolStripMenuItem"
        Me.NewSystemToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.NewSystemToolStripMenuItem.Text = "New"
        Me.NewSystemToolStripMenuItem.Visible = False
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        Me.OpenToolStripMenuItem.Visible = False
        '
        'SaveSystemToolStripMenuItem
        '
        Me.SaveSystemToolStripMenuItem.Name = "SaveSystemToolStripMenuItem"
        Me.SaveSystemToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.SaveSystemToolStripMenuItem.Text = "Save"
        Me.SaveSystemToolStripMenuItem.Visible = False
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As..."
        Me.SaveAsToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(120, 6)
        Me.ToolStripMenuItem2.Visible = False
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripMenuItem1, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripMenuItem3, Me.ClearAllItemsToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        Me.UndoToolStripMenuItem.Visible = False
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.RedoToolStripMenuItem.Text = "Redo"
        Me.RedoToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(161, 6)
        Me.ToolStripMenuItem1.Visible = False
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        Me.CutToolStripMenuItem.Visible = False
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        Me.DeleteToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(161, 6)
        '
        'ClearAllItemsToolStripMenuItem
        '
        Me.ClearAllItemsToolStripMenuItem.Name = "ClearAllItemsToolStripMenuItem"
        Me.ClearAllItemsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ClearAllItemsToolStripMenuItem.Text = "Clear All Charges"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowChargesToolStripMenuItem, Me.LinesToolStripMenuItem, Me.ToolStripMenuItem6, Me.ToolboxToolStripMenuItem, Me.OutputToolStripMenuItem, Me.ToolStripMenuItem8, Me.FieldPresetsToolStripMenuItem, Me.ToolStripMenuItem9, Me.ElectricFieldSteppingToolStripMenuItem, Me.MaxFieldLengthToolStripMenuItem, Me.FieldLineTraceCountToolStripMenuItem, Me.ToolStripMenuItem12, Me.RenderQualityToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ShowChargesToolStripMenuItem
        '
        Me.ShowChargesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WithSizeToolStripMenuItem, Me.WithoutSizeToolStripMenuItem, Me.HideChargesToolStripMenuItem})
        Me.ShowChargesToolStripMenuItem.Name = "ShowChargesToolStripMenuItem"
        Me.ShowChargesToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ShowChargesToolStripMenuItem.Text = "Charges"
        Me.ShowChargesToolStripMenuItem.Visible = False
        '
        'WithSizeToolStripMenuItem
        '
        Me.WithSizeToolStripMenuItem.Checked = True
        Me.WithSizeToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WithSizeToolStripMenuItem.Name = "WithSizeToolStripMenuItem"
        Me.WithSizeToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.WithSizeToolStripMenuItem.Text = "Show With Size"
        '
        'WithoutSizeToolStripMenuItem
        '
        Me.WithoutSizeToolStripMenuItem.Name = "WithoutSizeToolStripMenuItem"
        Me.WithoutSizeToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.WithoutSizeToolStripMenuItem.Text = "Show Without Size"
        '
        'HideChargesToolStripMenuItem
        '
        Me.HideChargesToolStripMenuItem.Name = "HideChargesToolStripMenuItem"
        Me.HideChargesToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.HideChargesToolStripMenuItem.Text = "Hide Charges"
        '
        'LinesToolStripMenuItem
        '
        Me.LinesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ElectricFieldVectorsToolStripMenuItem, Me.ForceLinesToolStripMenuItem, Me.FieldLinesToolStripMenuItem, Me.DistanceLinesToolStripMenuItem, Me.ToolStripMenuItem4, Me.HideAllLinesToolStripMenuItem, Me.ShowAllLinesToolStripMenuItem, Me.ToolStripMenuItem5, Me.ToggleAllLinesToolStripMenuItem})
        Me.LinesToolStripMenuItem.Name = "LinesToolStripMenuItem"
        Me.LinesToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.LinesToolStripMenuItem.Text = "Lines"
        '
        'ElectricFieldVectorsToolStripMenuItem
        '
        Me.ElectricFieldVectorsToolStripMenuItem.Checked = True
        Me.ElectricFieldVectorsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ElectricFieldVectorsToolStripMenuItem.Name = "ElectricFieldVectorsToolStripMenuItem"
        Me.ElectricFieldVectorsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ElectricFieldVectorsToolStripMenuItem.Text = "Electric Field Vectors"
        '
        'ForceLinesToolStripMenuItem
        '
        Me.ForceLinesToolStripMenuItem.Name = "ForceLinesToolStripMenuItem"
        Me.ForceLinesToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ForceLinesToolStripMenuItem.Text = "Force Lines"
        '
        'FieldLinesToolStripMenuItem
        '
        Me.FieldLinesToolStripMenuItem.Checked = True
        Me.FieldLinesToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FieldLinesToolStripMenuItem.Name = "FieldLinesToolStripMenuItem"
        Me.FieldLinesToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.FieldLinesToolStripMenuItem.Text = "Field Lines"
        '
        'DistanceLinesToolStripMenuItem
        '
        Me.DistanceLinesToolStripMenuItem.Name = "DistanceLinesToolStripMenuItem"
        Me.DistanceLinesToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DistanceLinesToolStripMenuItem.Text = "Distance Lines"
        Me.DistanceLinesToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(179, 6)
        Me.ToolStripMenuItem4.Visible = False
        '
        'HideAllLinesToolStripMenuItem
        '
        Me.HideAllLinesToolStripMenuItem.Name = "HideAllLinesToolStripMenuItem"
        Me.HideAllLinesToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.HideAllLinesToolStripMenuItem.Text = "Hide All Lines"
        Me.HideAllLinesToolStripMenuItem.Visible = False
        '
        'ShowAllLinesToolStripMenuItem
        '
        Me.ShowAllLinesToolStripMenuItem.Name = "ShowAllLinesToolStripMenuItem"
        Me.ShowAllLinesToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ShowAllLinesToolStripMenuItem.Text = "Show All Lines"
        Me.ShowAllLinesToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(179, 6)
        Me.ToolStripMenuItem5.Visible = False
        '
        'ToggleAllLinesToolStripMenuItem
        '
        Me.ToggleAllLinesToolStripMenuItem.Name = "ToggleAllLinesToolStripMenuItem"
        Me.ToggleAllLinesToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ToggleAllLinesToolStripMenuItem.Text = "Toggle All Lines"
        Me.ToggleAllLinesToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(198, 6)
        Me.ToolStripMenuItem6.Visible = False
        '
        'ToolboxToolStripMenuItem
        '
        Me.ToolboxToolStripMenuItem.Checked = True
        Me.ToolboxToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolboxToolStripMenuItem.Name = "ToolboxToolStripMenuItem"
        Me.ToolboxToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ToolboxToolStripMenuItem.Text = "Toolbox"
        Me.ToolboxToolStripMenuItem.Visible = False
        '
        'OutputToolStripMenuItem
        '
        Me.OutputToolStripMenuItem.Checked = True
        Me.OutputToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OutputToolStripMenuItem.Name = "OutputToolStripMenuItem"
        Me.OutputToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.OutputToolStripMenuItem.Text = "Output"
        Me.OutputToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(198, 6)
        '
        'FieldPresetsToolStripMenuItem
        '
        Me.FieldPresetsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerySparceLongToolStripMenuItem, Me.VerySparceExicitedToolStripMenuItem, Me.SparceCalmToolStripMenuItem, Me.SparceExcitedToolStripMenuItem, Me.DenseQuickToolStripMenuItem, Me.VeryDeseToolStripMenuItem, Me.MaximumDensityCPUIntensiveToolStripMenuItem})
        Me.FieldPresetsToolStripMenuItem.Name = "FieldPresetsToolStripMenuItem"
        Me.FieldPresetsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.FieldPresetsToolStripMenuItem.Text = "Field Display Presets"
        '
        'VerySparceLongToolStripMenuItem
        '
        Me.VerySparceLongToolStripMenuItem.Name = "VerySparceLongToolStripMenuItem"
        Me.VerySparceLongToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.VerySparceLongToolStripMenuItem.Text = "Very Sparse && Long"
        '
        'VerySparceExicitedToolStripMenuItem
        '
        Me.VerySparceExicitedToolStripMenuItem.Name = "VerySparceExicitedToolStripMenuItem"
        Me.VerySparceExicitedToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.VerySparceExicitedToolStripMenuItem.Text = "Very Sparse && Longer"
        '
        'SparceCalmToolStripMenuItem
        '
        Me.SparceCalmToolStripMenuItem.Name = "SparceCalmToolStripMenuItem"
        Me.SparceCalmToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.SparceCalmToolStripMenuItem.Text = "Sparse && Short (Defualt)"
        '
        'SparceExcitedToolStripMenuItem
        '
        Me.SparceExcitedToolStripMenuItem.Name = "SparceExcitedToolStripMenuItem"
        Me.SparceExcitedToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.SparceExcitedToolStripMenuItem.Text = "Sparse && Long"
        '
        'DenseQuickToolStripMenuItem
        '
        Me.DenseQuickToolStripMenuItem.Name = "DenseQuickToolStripMenuItem"
        Me.DenseQuickToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.DenseQuickToolStripMenuItem.Text = "Dense && Quick"
        '
        'VeryDeseToolStripMenuItem
        '
        Me.VeryDeseToolStripMenuItem.Name = "VeryDeseToolStripMenuItem"
        Me.VeryDeseToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.VeryDeseToolStripMenuItem.Text = "Very Dense (CPU Intensive)"
        '
        'MaximumDensityCPUIntensiveToolStripMenuItem
        '
        Me.MaximumDensityCPUIntensiveToolStripMenuItem.Name = "MaximumDensityCPUIntensiveToolStripMenuItem"
        Me.MaximumDensityCPUIntensiveToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.MaximumDensityCPUIntensiveToolStripMenuItem.Text = "Maximum Density (CPU Intensive)"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(198, 6)
        '
        'ElectricFieldSteppingToolStripMenuItem
        '
        Me.ElectricFieldSteppingToolStripMenuItem.Name = "ElectricFieldSteppingToolStripMenuItem"
        Me.ElectricFieldSteppingToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ElectricFieldSteppingToolStripMenuItem.Text = "Electric Field Stepping..."
        '
        'MaxFieldLengthToolStripMenuItem
        '
        Me.MaxFieldLengthToolStripMenuItem.Name = "MaxFieldLengthToolStripMenuItem"
        Me.MaxFieldLengthToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.MaxFieldLengthToolStripMenuItem.Text = "Max Field Line Length..."
        '
        'FieldLineTraceCountToolStripMenuItem
        '
        Me.FieldLineTraceCountToolStripMenuItem.Name = "FieldLineTraceCountToolStripMenuItem"
        Me.FieldLineTraceCountToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.FieldLineTraceCountToolStripMenuItem.Text = "Field Line Trace Count..."
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(198, 6)
        '
        'RenderQualityToolStripMenuItem
        '
        Me.RenderQualityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HighToolStripMenuItem, Me.HighSpeedToolStripMenuItem, Me.DefaultToolStripMenuItem, Me.AntiAliasToolStripMenuItem})
        Me.RenderQualityToolStripMenuItem.Name = "RenderQualityToolStripMenuItem"
        Me.RenderQualityToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.RenderQualityToolStripMenuItem.Text = "Render &Quality"
        '
        'HighToolStripMenuItem
        '
        Me.HighToolStripMenuItem.Name = "HighToolStripMenuItem"
        Me.HighToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.HighToolStripMenuItem.Text = "High &Quality"
        '
        'HighSpeedToolStripMenuItem
        '
        Me.HighSpeedToolStripMenuItem.Name = "HighSpeedToolStripMenuItem"
        Me.HighSpeedToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.HighSpeedToolStripMenuItem.Text = "High &Speed"
        '
        'DefaultToolStripMenuItem
        '
        Me.DefaultToolStripMenuItem.Name = "DefaultToolStripMenuItem"
        Me.DefaultToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.DefaultToolStripMenuItem.Text = "Default"
        Me.DefaultToolStripMenuItem.Visible = False
        '
        'AntiAliasToolStripMenuItem
        '
        Me.AntiAliasToolStripMenuItem.Name = "AntiAliasToolStripMenuItem"
        Me.AntiAliasToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.AntiAliasToolStripMenuItem.Text = "Anti-Alias"
        Me.AntiAliasToolStripMenuItem.Visible = False
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChargeToolStripMenuItem, Me.ChargedSurfaceToolStripMenuItem, Me.TestChargeToolStripMenuItem, Me.GuideToolStripMenuItem})
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.InsertToolStripMenuItem.Text = "&Insert"
        '
        'ChargeToolStripMenuItem
        '
        Me.ChargeToolStripMenuItem.Name = "ChargeToolStripMenuItem"
        Me.ChargeToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ChargeToolStripMenuItem.Text = "Charge..."
        '
        'ChargedSurfaceToolStripMenuItem
        '
        Me.ChargedSurfaceToolStripMenuItem.Name = "ChargedSurfaceToolStripMenuItem"
        Me.ChargedSurfaceToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ChargedSurfaceToolStripMenuItem.Text = "Charged Surface..."
        Me.ChargedSurfaceToolStripMenuItem.Visible = False
        '
        'TestChargeToolStripMenuItem
        '
        Me.TestChargeToolStripMenuItem.Name = "TestChargeToolStripMenuItem"
        Me.TestChargeToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TestChargeToolStripMenuItem.Text = "Test Charge..."
        '
        'GuideToolStripMenuItem
        '
        Me.GuideToolStripMenuItem.Name = "GuideToolStripMenuItem"
        Me.GuideToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.GuideToolStripMenuItem.Text = "Guide"
        '
        'ChargeArraysToolStripMenuItem
        '
        Me.ChargeArraysToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveCurrentViewToolStripMenuItem, Me.ToolStripMenuItem10, Me.ElectroStaticLenseToolStripMenuItem, Me.AlternatingChargesToolStripMenuItem, Me.DipoleToolStripMenuItem})
        Me.ChargeArraysToolStripMenuItem.Name = "ChargeArraysToolStripMenuItem"
        Me.ChargeArraysToolStripMenuItem.Size = New System.Drawing.Size(98, 20)
        Me.ChargeArraysToolStripMenuItem.Text = "Configurations"
        '
        'SaveCurrentViewToolStripMenuItem
        '
        Me.SaveCurrentViewToolStripMenuItem.Name = "SaveCurrentViewToolStripMenuItem"
        Me.SaveCurrentViewToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.SaveCurrentViewToolStripMenuItem.Text = "Save Current View..."
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(176, 6)
        '
        'ElectroStaticLenseToolStripMenuItem
        '
        Me.ElectroStaticLenseToolStripMenuItem.Name = "ElectroStaticLenseToolStripMenuItem"
        Me.ElectroStaticLenseToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ElectroStaticLenseToolStripMenuItem.Text = "Electrostatic Lens"
        Me.ElectroStaticLenseToolStripMenuItem.Visible = False
        '
        'AlternatingChargesToolStripMenuItem
        '
        Me.AlternatingChargesToolStripMenuItem.Name = "AlternatingChargesToolStripMenuItem"
        Me.AlternatingChargesToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.AlternatingChargesToolStripMenuItem.Text = "Alternating Charges"
        '
        'DipoleToolStripMenuItem
        '
        Me.DipoleToolStripMenuItem.Name = "DipoleToolStripMenuItem"
        Me.DipoleToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DipoleToolStripMenuItem.Text = "Dipole"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnimationTestsToolStripMenuItem, Me.WhyIsItSlowToRefreshToolStripMenuItem, Me.ToolStripMenuItem13, Me.AboutElectroscopeToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'WhyIsItSlowToRefreshToolStripMenuItem
        '
        Me.WhyIsItSlowToRefreshToolStripMenuItem.Name = "WhyIsItSlowToRefreshToolStripMenuItem"
        Me.WhyIsItSlowToRefreshToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.WhyIsItSlowToRefreshToolStripMenuItem.Text = "Why is it slow to refresh?"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(201, 6)
        '
        'AboutElectroscopeToolStripMenuItem
        '
        Me.AboutElectroscopeToolStripMenuItem.Name = "AboutElectroscopeToolStripMenuItem"
        Me.AboutElectroscopeToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.AboutElectroscopeToolStripMenuItem.Text = "About Electroscope"
        '
        'AnimationTestsToolStripMenuItem
        '
        Me.AnimationTestsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Test01ToolStripMenuItem})
        Me.AnimationTestsToolStripMenuItem.Name = "AnimationTestsToolStripMenuItem"
        Me.AnimationTestsToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.AnimationTestsToolStripMenuItem.Text = "Animation Tests"
        '
        'Test01ToolStripMenuItem
        '
        Me.Test01ToolStripMenuItem.Name = "Test01ToolStripMenuItem"
        Me.Test01ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Test01ToolStripMenuItem.Text = "Test 01"
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsStatus})
        Me.ssMain.Location = New System.Drawing.Point(0, 235)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(574, 22)
        Me.ssMain.TabIndex = 4
        Me.ssMain.Text = "StatusStrip1"
        '
        'tsStatus
        '
        Me.tsStatus.Name = "tsStatus"
        Me.tsStatus.Size = New System.Drawing.Size(14, 17)
        Me.tsStatus.Text = "#"
        '
        'ScopeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 257)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlToolbox)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.ssMain)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "ScopeForm"
        Me.Text = "Electroscope "
        Me.pnlToolbox.ResumeLayout(False)
        Me.pnlBody.ResumeLayout(False)
        Me.pnlScope.ResumeLayout(False)
        Me.cmnuCharge.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlToolbox As System.Windows.Forms.Panel
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents pnlScope As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents pnlOutput As System.Windows.Forms.Panel
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents NewSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearAllItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutElectroscopeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowChargesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WithSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WithoutSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideChargesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElectricFieldVectorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ForceLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HideAllLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowAllLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToggleAllLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolboxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChargeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChargedSurfaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestChargeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuCharge As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalculateForceLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertChargeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertChargeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChargeScope As Electroscope.ChargeScope
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ElectricFieldSteppingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaxFieldLengthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FieldPresetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SparceCalmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SparceExcitedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DenseQuickToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VeryDeseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaximumDensityCPUIntensiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerySparceExicitedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerySparceLongToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvProperties As System.Windows.Forms.ListView
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents SetChargeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FieldLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChargeArraysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElectroStaticLenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlternatingChargesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DipoleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveCurrentViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RenderQualityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HighToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HighSpeedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AntiAliasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FieldLineTraceCountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WhyIsItSlowToRefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnimationTestsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Test01ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
