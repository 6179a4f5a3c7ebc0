' Switches the settings page's per-tank controls and four device-option controls between editable
' drop-down lists and disabled text boxes, depending on whether a device is connected and has a
' port, and fills each one from the shared Dev_Cfg and Dev_Info state. Each switch copies the old
' control's position, size, colours, font and tab index, removes every control with that name from
' its panel, and adds the replacement under the same name. Later lookups by name therefore find
' whichever kind is current. Drop-down lists get their data tables, selected values and event
' handlers only when newly created; a list that already exists just gets a new selected value. The
' time-sync toggle and the two bulk buttons are then set to match, and ControlFlagFalse or
' SpanCopyInit(False) ends the connected or offline path.
Imports System
Imports Microsoft.VisualBasic

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when Dev_Info or Dev_Cfg.DevName is Nothing, and in that case no control
    ''' is touched. Past that guard, the Try, the Catch and the Finally all set True, so a caller
    ''' gets True even when an exception stopped the switch part way, after a message box has shown
    ''' the error.
    ''' </summary>
    Public Function DeviceEnableSet() As Boolean
        DeviceEnableSet = False
        If IsNothing(Dev_Info) = False AndAlso IsNothing(Dev_Cfg.DevName) = False Then
            Try
                Dim p As Panel
                Dim copyprop(1) As CopyProp
                ' The name arrays run from 0 to 5, but only 1 to 5 are read. Index i builds names
                ' such as pm2_cmb_T3mode, pm2_cmb_T3cal, pm2_tb_T3Und and pm2_btn_T3copy for the
                ' controls inside panel pm2_pn_Tank3.
                Dim pnmode(5) As String : Dim pncal(5) As String
                Dim pntextUnd(5) As String : Dim pnBT(5) As String
                Dim pnName As String
                Dim obj(4) As Object
                Dim OBBT(2) As String
                Dim i As Integer
                Dim devindex As Integer

                For i = 0 To 5
                    pnmode(i) = "pm2_cmb_T" + i.ToString + "mode"
                    pncal(i) = "pm2_cmb_T" + i.ToString + "cal"
                    pntextUnd(i) = "pm2_tb_T" + i.ToString + "Und"
                    pnBT(i) = "pm2_btn_T" + i.ToString + "copy"
                Next
                ' Labels for dv_bz in the offline view, used by position: 0 shows "ON (ALL)", 1
                ' shows "ON (PART)" and 2 shows "OFF". A dv_bz outside 0 to 2 throws when indexed
                ' and ends in the Catch.
                OBBT = {"ON (ALL)", "ON (PART)", "OFF"}
                ' Array.IndexOf finds OpenDevMFG in Dev_Info using the elements' Equals. When it
                ' is absent the result is -1, and Dev_Info(-1) on the next line throws, so the
                ' Catch shows the error before any control is switched.
                devindex = Array.IndexOf(Dev_Info, OpenDevMFG)
                ' VB's And evaluates both sides, so dv_port is read even when ConnectedEnable is
                ' False. The editable layout is built only when the device is connected and its
                ' port string is non-empty; otherwise the read-only layout is built.
                If ConnectedEnable And Dev_Info(devindex).dv_port <> "" Then
                    For i = 1 To 5
                        ' Two new combo boxes are created on every pass. They are added to the
                        ' panel only when the current control is a text box; otherwise they are
                        ' simply never used.
                        Dim cbmode As New aldatiaComboBox
                        Dim cbCal As New aldatiaComboBox
                        pnName = "pm2_pn_Tank" + i.ToString
                        ' The panel is found by its Name key. Controls(key) returns the first
                        ' child with that name, or Nothing if there is none.
                        p = Pm2_pn_RLItem.Controls(pnName)

                        ' Each of these loops re-reads the panel until the named control is found,
                        ' with no limit on retries. All four names must therefore already exist in
                        ' every tank panel when this runs.
                        obj(1) = p.Controls(pnmode(i))
                        While IsNothing(obj(1)) = True
                            obj(1) = p.Controls(pnmode(i))
                        End While
                        obj(2) = p.Controls(pncal(i))
                        While IsNothing(obj(2)) = True
                            obj(2) = p.Controls(pncal(i))
                        End While
                        obj(3) = p.Controls(pntextUnd(i))
                        While IsNothing(obj(3)) = True
                            obj(3) = p.Controls(pntextUnd(i))
                        End While
                        obj(4) = p.Controls(pnBT(i))
                        While IsNothing(obj(4)) = True
                            obj(4) = p.Controls(pnBT(i))
                        End While
                        ' A text box here means the panel still has the read-only layout. Its
                        ' location, size, colours, font and tab index are saved in copyprop(0) so
                        ' the combo box can take exactly its place in the layout and in the tab
                        ' order.
                        If TypeOf (obj(1)) Is aldatiaTextBox Then
                            copyprop(0).Location = CType(obj(1), aldatiaTextBox).Location
                            copyprop(0).Size = CType(obj(1), aldatiaTextBox).Size
                            copyprop(0).ForeColor = CType(obj(1), aldatiaTextBox).ForeColor
                            copyprop(0).BackColor = CType(obj(1), aldatiaTextBox).BackColor
                            copyprop(0).Font = CType(obj(1), aldatiaTextBox).Font
                            copyprop(0).Enabled = CType(obj(1), aldatiaTextBox).Enabled
                            copyprop(0).TabIndex = CType(obj(1), aldatiaTextBox).TabIndex
                            ' Removing while any control of that name remains also clears
                            ' duplicates, so after the add, the lookup by name can only return the
                            ' new combo box.
                            While IsNothing(CType(p.Controls(pnmode(i)), aldatiaTextBox)) = False
                                p.Controls.Remove(CType(p.Controls(pnmode(i)), aldatiaTextBox))
                            End While
                            cbmode.Name = pnmode(i)
                            cbmode.ForeColor = copyprop(0).ForeColor
                            cbmode.BackColor = copyprop(0).BackColor
                            cbmode.FlatStyle = FlatStyle.Flat
                            cbmode.Font = copyprop(0).Font
                            ' Each tank's list is bound to its own copy of DT_MMode. Lists bound
                            ' to one table through the same BindingContext share a single current
                            ' position, so separate copies let each tank select independently.
                            cbmode.DataSource = DT_MMode.Copy
                            cbmode.DisplayMember = "Name"
                            cbmode.ValueMember = "Index"
                            cbmode.DropDownStyle = ComboBoxStyle.DropDownList
                            cbmode.Location = copyprop(0).Location
                            cbmode.Size = copyprop(0).Size
                            cbmode.TabIndex = copyprop(0).TabIndex
                            cbmode.Enabled = True
                            ' The name was set before the add, so this loop normally ends after
                            ' one Add, when the lookup by name returns the new combo box.
                            While IsNothing(CType(p.Controls(pnmode(i)), aldatiaComboBox)) = True
                                p.Controls.Add(cbmode)
                            End While
                            ' Tank panels are numbered from 1 while TankCfg starts at 0. For
                            ' example, panel pm2_pn_Tank3 shows TankCfg(2).mMode, which is matched
                            ' against the table's "Index" column.
                            CType(p.Controls(pnmode(i)), aldatiaComboBox).SelectedValue = Dev_Cfg.TankCfg(i - 1).mMode
                            ' Handlers are attached only here, on a newly created combo box. The
                            ' Else path reuses a box that already has its handlers, so calling
                            ' this repeatedly while connected does not attach duplicate DropDown
                            ' or SelectedIndexChanged handlers.
                            Select Case i
                                Case 1
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T1mode_DropDown
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T1mode_SelectedIndexChanged
                                Case 2
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T2mode_DropDown
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T2mode_SelectedIndexChanged
                                Case 3
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T3mode_DropDown
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T3mode_SelectedIndexChanged
                                Case 4
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T4mode_DropDown
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T4mode_SelectedIndexChanged
                                Case 5
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T5mode_DropDown
                                    AddHandler CType(p.Controls(pnmode(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T5mode_SelectedIndexChanged
                            End Select
                        Else
                            ' The control is already a combo box from an earlier connected call,
                            ' so only its selection is refreshed. If the value differs from the
                            ' current one, setting it raises that box's SelectedIndexChanged.
                            CType(obj(1), aldatiaComboBox).SelectedValue = Dev_Cfg.TankCfg(i - 1).mMode
                        End If
                        ' The calibration control follows the same switch, using copyprop(1), a
                        ' copy of DT_CMode and the tank's cMode.
                        If TypeOf (obj(2)) Is aldatiaTextBox Then
                            copyprop(1).Location = CType(obj(2), aldatiaTextBox).Location
                            copyprop(1).Size = CType(obj(2), aldatiaTextBox).Size
                            copyprop(1).ForeColor = CType(obj(2), aldatiaTextBox).ForeColor
                            copyprop(1).BackColor = CType(obj(2), aldatiaTextBox).BackColor
                            copyprop(1).Font = CType(obj(2), aldatiaTextBox).Font
                            copyprop(1).TabIndex = CType(obj(2), aldatiaTextBox).TabIndex
                            copyprop(1).Enabled = CType(obj(2), aldatiaTextBox).Enabled
                            While IsNothing(CType(p.Controls(pncal(i)), aldatiaTextBox)) = False
                                p.Controls.Remove(CType(p.Controls(pncal(i)), aldatiaTextBox))
                            End While
                            cbCal.Name = pncal(i)
                            cbCal.ForeColor = copyprop(1).ForeColor
                            cbCal.BackColor = copyprop(1).BackColor
                            cbCal.FlatStyle = FlatStyle.Flat
                            cbCal.Font = copyprop(1).Font
                            cbCal.DataSource = DT_CMode.Copy
                            cbCal.DisplayMember = "Name"
                            cbCal.ValueMember = "Index"
                            cbCal.DropDownStyle = ComboBoxStyle.DropDownList
                            cbCal.Location = copyprop(1).Location
                            cbCal.Size = copyprop(1).Size
                            cbCal.TabIndex = copyprop(1).TabIndex
                            cbCal.Enabled = True
                            While IsNothing(CType(p.Controls(pncal(i)), aldatiaComboBox)) = True
                                p.Controls.Add(cbCal)
                            End While
                            ' Same 1-based panel to 0-based TankCfg mapping as the mode list;
                            ' cMode is matched against the "Index" column of the calibration
                            ' table.
                            CType(p.Controls(pncal(i)), aldatiaComboBox).SelectedValue = Dev_Cfg.TankCfg(i - 1).cMode
                            Select Case i
                                Case 1
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T1cal_DropDown
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T1cal_SelectedIndexChanged
                                Case 2
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T2cal_DropDown
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T2cal_SelectedIndexChanged
                                Case 3
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T3cal_DropDown
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T3cal_SelectedIndexChanged
                                Case 4
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T4cal_DropDown
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T4cal_SelectedIndexChanged
                                Case 5
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_T5cal_DropDown
                                    AddHandler CType(p.Controls(pncal(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_T5cal_SelectedIndexChanged
                            End Select
                        Else
                            CType(obj(2), aldatiaComboBox).SelectedValue = Dev_Cfg.TankCfg(i - 1).cMode
                        End If
                        ' The Und text box and the copy button are never replaced, only enabled.
                        ' They are always treated as an aldatiaTextBox and a Button respectively.
                        CType(obj(3), aldatiaTextBox).Enabled = True
                        CType(obj(4), Button).Enabled = True
                    Next

                    ' pnOtherstr keeps each option control's name before it is removed. The
                    ' replacement is given that name, and all later lookups use it.
                    Dim pnOtherstr(4) As String
                    ' ReDim without Preserve resizes copyprop to 0 to 4 and discards the tank
                    ' layouts, so index i from 1 to 4 lines up with obj(i).
                    ReDim copyprop(4)
                    ' These four are looked up once, with no wait loop. A missing one is Nothing,
                    ' fails the TypeOf test, and throws in the Else branch when its SelectedValue
                    ' is set, ending in the Catch.
                    obj(1) = RoundPanel1.Controls("pm2_cmb_Obz")
                    obj(2) = RoundPanel1.Controls("pm2_cmb_Obl")
                    obj(3) = RoundPanel1.Controls("pm2_cmb_Oapoff")
                    obj(4) = RoundPanel1.Controls("pm2_cmb_Otank")

                    ' obj, copyprop and pnOtherstr share the index i: 1 is bz, 2 is bl, 3 is apoff
                    ' and 4 is tank. Each Select Case below uses the same numbering.
                    For i = 1 To 4
                        Dim cb As New aldatiaComboBox
                        If TypeOf (obj(i)) Is aldatiaTextBox Then
                            pnOtherstr(i) = CType(obj(i), aldatiaTextBox).Name
                            copyprop(i).Location = CType(obj(i), aldatiaTextBox).Location
                            copyprop(i).Size = CType(obj(i), aldatiaTextBox).Size
                            copyprop(i).ForeColor = CType(obj(i), aldatiaTextBox).ForeColor
                            copyprop(i).BackColor = CType(obj(i), aldatiaTextBox).BackColor
                            copyprop(i).Font = CType(obj(i), aldatiaTextBox).Font
                            copyprop(i).Text = CType(obj(i), aldatiaTextBox).Text
                            copyprop(i).TabIndex = CType(obj(i), aldatiaTextBox).TabIndex
                            copyprop(i).Enabled = CType(obj(i), aldatiaTextBox).Enabled
                            ' One Remove, then the loop clears any further controls with the same
                            ' name, so the added combo box is the only match for that name.
                            RoundPanel1.Controls.Remove(CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaTextBox))
                            While IsNothing(CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaTextBox)) = False
                                RoundPanel1.Controls.Remove(CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaTextBox))
                            End While
                            cb.Name = pnOtherstr(i)
                            cb.ForeColor = copyprop(i).ForeColor
                            cb.BackColor = copyprop(i).BackColor
                            cb.Font = copyprop(i).Font
                            Select Case i
                                Case 1
                                    ' Unlike the tank lists, these four bind their tables
                                    ' directly, not copies. Each table feeds only one list in this
                                    ' method.
                                    cb.DataSource = DT_OBz
                                    cb.DisplayMember = "Name"
                                    cb.ValueMember = "Index"
                                    cb.DropDownStyle = ComboBoxStyle.DropDownList
                                Case 2
                                    cb.DataSource = DT_OBl
                                    cb.DisplayMember = "Name"
                                    cb.ValueMember = "Index"
                                    cb.DropDownStyle = ComboBoxStyle.DropDownList
                                Case 3
                                    cb.DataSource = DT_OAPOff
                                    cb.DisplayMember = "Name"
                                    cb.ValueMember = "Index"
                                    cb.DropDownStyle = ComboBoxStyle.DropDownList
                                Case 4
                                    cb.DataSource = DT_OTank
                                    cb.DisplayMember = "Name"
                                    cb.ValueMember = "Index"
                                    cb.DropDownStyle = ComboBoxStyle.DropDownList
                            End Select
                            cb.Location = copyprop(i).Location
                            cb.Size = copyprop(i).Size
                            cb.FlatStyle = FlatStyle.Flat
                            cb.TabIndex = copyprop(i).TabIndex
                            cb.Enabled = True
                            ' As with the tank lists, the name set earlier lets this loop stop
                            ' after the first Add.
                            While IsNothing(CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox)) = True
                                RoundPanel1.Controls.Add(cb)
                            End While
                            ' The device record's value is selected and the handlers are attached
                            ' only on the newly added box; the Else branch below only refreshes
                            ' the value, so handlers are not duplicated.
                            Select Case i
                                Case 1
                                    CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).SelectedValue = Dev_Info(devindex).dv_bz
                                    AddHandler CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_Obz_DropDown
                                    AddHandler CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_Obz_SelectedIndexChanged

                                Case 2
                                    CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).SelectedValue = Dev_Info(devindex).dv_bltime
                                    AddHandler CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_Obl_DropDown
                                    AddHandler CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_Obl_SelectedIndexChanged
                                Case 3
                                    CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).SelectedValue = Dev_Info(devindex).dv_apoff
                                    AddHandler CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_Oapoff_DropDown
                                    AddHandler CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_Oapoff_SelectedIndexChanged
                                Case 4
                                    CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).SelectedValue = Dev_Info(devindex).dv_tankc
                                    AddHandler CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).DropDown, AddressOf Pm2_cmb_Otank_DropDown
                                    AddHandler CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox).SelectedIndexChanged, AddressOf Pm2_cmb_Otank_SelectedIndexChanged
                            End Select
                        Else
                            Select Case i
                                Case 1
                                    ' Refresh of an existing list. The value is compared with the
                                    ' "Index" column of the table that list is bound to.
                                    CType(obj(i), aldatiaComboBox).SelectedValue = Dev_Info(devindex).dv_bz
                                Case 2
                                    CType(obj(i), aldatiaComboBox).SelectedValue = Dev_Info(devindex).dv_bltime
                                Case 3
                                    CType(obj(i), aldatiaComboBox).SelectedValue = CStr(Dev_Info(devindex).dv_apoff)
                                Case 4
                                    CType(obj(i), aldatiaComboBox).SelectedValue = Dev_Info(devindex).dv_tankc

                            End Select

                        End If
                    Next

                    ' While connected, the toggle follows dv_pctime from the device record and
                    ' copies it into TimeSync. The offline branch reads Dev_Cfg.TimeSync instead.
                    If Dev_Info(devindex).dv_pctime Then
                        Pm2_btn_Otime.BackgroundImage = My.Resources.tgl2_on
                        Pm2_lb_Otimeon.ForeColor = Zenneria_Color.Strong
                        Pm2_lb_Otimeoff.ForeColor = System.Drawing.Color.LightGray
                        TimeSync = True
                    Else
                        Pm2_btn_Otime.BackgroundImage = My.Resources.tgl2_off
                        Pm2_lb_Otimeon.ForeColor = System.Drawing.Color.LightGray
                        Pm2_lb_Otimeoff.ForeColor = Zenneria_Color.Strong
                        TimeSync = False
                    End If
                    ' While connected, the time toggle and the clear-all and init-all buttons are
                    ' enabled and show their normal images.
                    Pm2_btn_Otime.Enabled = True
                    Pm2_btn_OAllcls.BackgroundImage = My.Resources.btn_Clear
                    Pm2_btn_OAllcls.Enabled = True
                    Pm2_btn_OAllini.BackgroundImage = My.Resources.btn_Init
                    Pm2_btn_OAllini.Enabled = True
                    ' Called only after every combo box exists and has its value and handlers.
                    ControlFlagFalse()
                Else

                    ' The offline branch mirrors the connected one. Combo boxes become disabled
                    ' text boxes that show the values as formatted text, and any text box already
                    ' present only has its text updated.
                    For i = 1 To 5
                        Dim cb As New aldatiaTextBox
                        Dim cbCal As New aldatiaTextBox
                        pnName = "pm2_pn_Tank" + i.ToString
                        ' Same panel lookup and unlimited wait loops as in the connected branch;
                        ' all four named controls must exist in each tank panel.
                        p = Pm2_pn_RLItem.Controls(pnName)

                        obj(1) = p.Controls(pnmode(i))
                        While IsNothing(obj(1)) = True
                            obj(1) = p.Controls(pnmode(i))
                        End While
                        obj(2) = p.Controls(pncal(i))
                        While IsNothing(obj(2)) = True
                            obj(2) = p.Controls(pncal(i))
                        End While
                        obj(3) = p.Controls(pntextUnd(i))
                        While IsNothing(obj(3)) = True
                            obj(3) = p.Controls(pntextUnd(i))
                        End While
                        obj(4) = p.Controls(pnBT(i))
                        While IsNothing(obj(4)) = True
                            obj(4) = p.Controls(pnBT(i))
                        End While
                        ' A combo box here means the previous call built the connected layout. Its
                        ' position and style are saved so the text box replaces it in the same
                        ' place.
                        If TypeOf (obj(1)) Is aldatiaComboBox Then
                            copyprop(0).Location = CType(obj(1), aldatiaComboBox).Location
                            copyprop(0).Size = CType(obj(1), aldatiaComboBox).Size
                            copyprop(0).ForeColor = CType(obj(1), aldatiaComboBox).ForeColor
                            copyprop(0).BackColor = CType(obj(1), aldatiaComboBox).BackColor
                            copyprop(0).Font = CType(obj(1), aldatiaComboBox).Font
                            copyprop(0).TabIndex = CType(obj(1), aldatiaComboBox).TabIndex
                            copyprop(0).Enabled = CType(obj(1), aldatiaComboBox).Enabled
                            ' Every combo box with this name is removed, so the lookup after the
                            ' add finds only the new text box.
                            While IsNothing(CType(p.Controls(pnmode(i)), aldatiaComboBox)) = False
                                p.Controls.Remove(CType(p.Controls(pnmode(i)), aldatiaComboBox))
                            End While
                            ' The text box keeps the combo box's name, such as pm2_cmb_T1mode. A
                            ' later connected call can then find it under that same key and switch
                            ' it back.
                            cb.Name = pnmode(i)
                            cb.ForeColor = copyprop(0).ForeColor
                            cb.BackColor = copyprop(0).BackColor
                            cb.Font = copyprop(0).Font
                            ' The shown name comes from ModeCfg, indexed by the tank's mMode, in
                            ' Japanese or English depending on Language. For example, if tank 2
                            ' has mMode 4, the box shows ModeCfg(4)'s name.
                            If Language = LANG_JP Then
                                cb.Text = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(i - 1).mMode).ModeNameJP
                            Else
                                cb.Text = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(i - 1).mMode).ModeNameEN
                            End If
                            ' Multiline lets the text box take the combo box's copied height.
                            ' WordWrap off keeps the mode name on one line, and TextVarticalAlign
                            ' centres it within that height.
                            cb.Multiline = True
                            cb.WordWrap = False
                            cb.Location = copyprop(0).Location
                            cb.Size = copyprop(0).Size
                            cb.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
                            cb.TabIndex = copyprop(0).TabIndex
                            ' Disabled so the value can be read but not changed while offline.
                            cb.Enabled = False
                            ' Stops after the first Add, once the lookup by the copied name
                            ' returns the new text box.
                            While IsNothing(CType(p.Controls(pnmode(i)), aldatiaTextBox)) = True
                                p.Controls.Add(cb)
                            End While
                        Else
                            If Language = LANG_JP Then
                                CType(obj(1), aldatiaTextBox).Text = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(i - 1).mMode).ModeNameJP
                            Else
                                CType(obj(1), aldatiaTextBox).Text = Dev_Cfg.ModeCfg(Dev_Cfg.TankCfg(i - 1).mMode).ModeNameEN
                            End If
                        End If

                        If TypeOf (obj(2)) Is aldatiaComboBox Then
                            copyprop(1).Location = CType(obj(2), aldatiaComboBox).Location
                            copyprop(1).Size = CType(obj(2), aldatiaComboBox).Size
                            copyprop(1).ForeColor = CType(obj(2), aldatiaComboBox).ForeColor
                            copyprop(1).BackColor = CType(obj(2), aldatiaComboBox).BackColor
                            copyprop(1).Font = CType(obj(2), aldatiaComboBox).Font
                            copyprop(1).TabIndex = CType(obj(2), aldatiaComboBox).TabIndex
                            copyprop(1).Enabled = CType(obj(2), aldatiaComboBox).Enabled
                            While IsNothing(CType(p.Controls(pncal(i)), aldatiaComboBox)) = False
                                p.Controls.Remove(CType(p.Controls(pncal(i)), aldatiaComboBox))
                            End While
                            cbCal.Name = pncal(i)
                            cbCal.ForeColor = copyprop(1).ForeColor
                            cbCal.BackColor = copyprop(1).BackColor
                            cbCal.Font = copyprop(1).Font
                            ' cMode counts from zero, so one is added before the "点" suffix: for
                            ' example, cMode 2 is shown as "3点".
                            cbCal.Text = CStr(Dev_Cfg.TankCfg(i - 1).cMode + 1) + "点"
                            cbCal.Multiline = True
                            cbCal.Location = copyprop(1).Location
                            cbCal.Size = copyprop(1).Size
                            cbCal.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
                            cbCal.TabIndex = copyprop(1).TabIndex
                            cbCal.Enabled = False
                            While IsNothing(CType(p.Controls(pncal(i)), aldatiaTextBox)) = True
                                p.Controls.Add(cbCal)
                            End While


                        Else

                            ' Existing text box from an earlier offline call: only its text is
                            ' refreshed, using the same formatting.
                            CType(obj(2), aldatiaTextBox).Text = CStr(Dev_Cfg.TankCfg(i - 1).cMode + 1) + "点"

                        End If

                        ' The Und box and the copy button are disabled, not replaced, so they keep
                        ' their place and names for the next connected call.
                        CType(obj(3), aldatiaTextBox).Enabled = False
                        CType(obj(4), Button).Enabled = False
                    Next

                    Dim pnOtherstr(4) As String
                    ReDim copyprop(4)
                    obj(1) = RoundPanel1.Controls("pm2_cmb_Obz")
                    obj(2) = RoundPanel1.Controls("pm2_cmb_Obl")
                    obj(3) = RoundPanel1.Controls("pm2_cmb_Oapoff")
                    obj(4) = RoundPanel1.Controls("pm2_cmb_Otank")

                    ' The same four option controls, now converted into text boxes that show the
                    ' device record's values as text.
                    For i = 1 To 4
                        Dim cb As New aldatiaTextBox
                        If TypeOf (obj(i)) Is aldatiaComboBox Then
                            pnOtherstr(i) = CType(obj(i), aldatiaComboBox).Name
                            copyprop(i).Location = CType(obj(i), aldatiaComboBox).Location
                            copyprop(i).Size = CType(obj(i), aldatiaComboBox).Size
                            copyprop(i).ForeColor = CType(obj(i), aldatiaComboBox).ForeColor
                            copyprop(i).BackColor = CType(obj(i), aldatiaComboBox).BackColor
                            copyprop(i).Font = CType(obj(i), aldatiaComboBox).Font
                            copyprop(i).TabIndex = CType(obj(i), aldatiaComboBox).TabIndex
                            copyprop(i).Enabled = CType(obj(i), aldatiaComboBox).Enabled

                            ' One Remove, then the loop clears any further combo boxes with the
                            ' same name before the text box is added.
                            RoundPanel1.Controls.Remove(CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox))
                            While IsNothing(CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox)) = False
                                RoundPanel1.Controls.Remove(CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaComboBox))
                            End While
                            cb.Name = pnOtherstr(i)
                            cb.ForeColor = copyprop(i).ForeColor
                            cb.BackColor = copyprop(i).BackColor
                            cb.Font = copyprop(i).Font
                            Select Case i
                                Case 1
                                    ' dv_bz picks a label from OBBT by position; for example, 1
                                    ' shows "ON (PART)".
                                    cb.Text = OBBT(Dev_Info(devindex).dv_bz)
                                Case 2
                                    ' Units are appended directly, with no space: for example,
                                    ' dv_bltime 30 shows "30sec" and dv_apoff 10 shows "10min".
                                    ' dv_tankc is shown as a plain number.
                                    cb.Text = CStr(Dev_Info(devindex).dv_bltime) + "sec"
                                Case 3
                                    cb.Text = CStr(Dev_Info(devindex).dv_apoff) + "min"
                                Case 4
                                    cb.Text = CStr(Dev_Info(devindex).dv_tankc)
                            End Select
                            cb.Multiline = True

                            cb.Location = copyprop(i).Location
                            cb.Size = copyprop(i).Size
                            cb.TextVarticalAlign = System.Windows.Forms.VisualStyles.VerticalAlignment.Center
                            cb.TabIndex = copyprop(i).TabIndex
                            cb.Enabled = False
                            While IsNothing(CType(RoundPanel1.Controls(pnOtherstr(i)), aldatiaTextBox)) = True
                                RoundPanel1.Controls.Add(cb)
                            End While
                        Else
                            ' Existing text boxes get the same text formats as the newly created
                            ' ones.
                            Select Case i
                                Case 1
                                    CType(obj(i), aldatiaTextBox).Text = OBBT(Dev_Info(devindex).dv_bz)
                                Case 2
                                    CType(obj(i), aldatiaTextBox).Text = CStr(Dev_Info(devindex).dv_bltime) + "sec"
                                Case 3
                                    CType(obj(i), aldatiaTextBox).Text = CStr(Dev_Info(devindex).dv_apoff) + "min"
                                Case 4
                                    CType(obj(i), aldatiaTextBox).Text = CStr(Dev_Info(devindex).dv_tankc)
                            End Select
                        End If
                    Next
                    ' Offline, the toggle follows the saved Dev_Cfg.TimeSync rather than the
                    ' device record, and TimeSync is set to match. The toggle stays enabled in
                    ' both branches.
                    If Dev_Cfg.TimeSync = False Then
                        Pm2_btn_Otime.BackgroundImage = My.Resources.tgl2_off
                        Pm2_lb_Otimeon.ForeColor = System.Drawing.Color.LightGray
                        Pm2_lb_Otimeoff.ForeColor = Zenneria_Color.Strong
                        TimeSync = False
                    Else
                        Pm2_btn_Otime.BackgroundImage = My.Resources.tgl2_on
                        Pm2_lb_Otimeon.ForeColor = Zenneria_Color.Strong
                        Pm2_lb_Otimeoff.ForeColor = System.Drawing.Color.LightGray
                        TimeSync = True
                    End If
                    Pm2_btn_Otime.Enabled = True
                    ' The "_d" images go with the disabled state of the clear-all and init-all
                    ' buttons.
                    Pm2_btn_OAllcls.BackgroundImage = My.Resources.btn_Clear_d
                    Pm2_btn_OAllcls.Enabled = False
                    Pm2_btn_OAllini.BackgroundImage = My.Resources.btn_Init_d
                    Pm2_btn_OAllini.Enabled = False
                    ' Called last in the offline path, after every text box exists and shows its
                    ' value.
                    SpanCopyInit(False)
                End If
                DeviceEnableSet = True
            Catch ex As Exception
                ' Source and Message are joined with no separator. The return value is still True
                ' after this.
                MsgBox(ex.Source + ex.Message)
                DeviceEnableSet = True
            Finally
                ' Runs after both the normal path and the Catch, so the True result holds whenever
                ' the initial guard was passed.
                DeviceEnableSet = True
            End Try
        End If
    End Function

End Class
