' Configures the form's controls: unless the Programma.Opzioni.adu option equals ci.cj.Demo, it
' loads telescopes, enables s1 through s4 and then gives each of the controls ctl001 to ctl465 a
' fixed Visible value. In the Demo case it hands over to demoModeON and does none of that, so the
' two paths never both run. Every Visible value is a literal, so each call gives the same layout
' no matter what earlier code showed or hid. Each named control must already exist when this runs,
' or the first missing one throws a NullReferenceException.
Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

#Region "Demo"

    ''' <summary>
    ''' Runs in one of two ways. In demo mode it only delegates. Otherwise it runs three steps in a
    ''' fixed order: load, enable, then set visibility. It has no parameters and returns nothing, so
    ''' its only effect is on form state and whatever LoadTelescopes and demoModeON change.
    ''' </summary>
    Private Sub InitDomeGui()
        ' In a single-line If, every colon-separated statement after Then belongs to the Then
        ' part. Exit Sub therefore runs only in demo mode, and then no telescopes are loaded, s1
        ' to s4 keep their current Enabled state and no Visible value below is touched.
        If Programma.Opzioni.adu = ci.cj.Demo Then demoModeON() : Exit Sub
        ' This runs before any assignment below. If LoadTelescopes changes the Visible state of
        ' any ctl control, the literal values that follow override it.
        LoadTelescopes()
        ' These four are set to True unconditionally. Nothing in this method sets them back to
        ' False, so a later disable has to come from elsewhere.
        s1.Enabled = True : s2.Enabled = True : s3.Enabled = True : s4.Enabled = True
        ' The controls are then assigned in numeric order, five per line, from ctl001 up to
        ' ctl465, each exactly once. Of these 465, 120 end up Visible = True and 345 end up False.
        ' Among ctl001 to ctl020, only ctl009, ctl018 and ctl019 are shown.
        ctl001.Visible = False : ctl002.Visible = False : ctl003.Visible = False : ctl004.Visible = False : ctl005.Visible = False
        ctl006.Visible = False : ctl007.Visible = False : ctl008.Visible = False : ctl009.Visible = True : ctl010.Visible = False
        ctl011.Visible = False : ctl012.Visible = False : ctl013.Visible = False : ctl014.Visible = False : ctl015.Visible = False
        ctl016.Visible = False : ctl017.Visible = False : ctl018.Visible = True : ctl019.Visible = True : ctl020.Visible = False
        ' From ctl021 to ctl040 the values repeat with a period of three: two shown, one hidden
        ' (21 and 22 shown, 23 hidden, 24 and 25 shown, 26 hidden, and so on). The run ends with
        ' ctl039 and ctl040 shown and ctl041 hidden.
        ctl021.Visible = True : ctl022.Visible = True : ctl023.Visible = False : ctl024.Visible = True : ctl025.Visible = True
        ctl026.Visible = False : ctl027.Visible = True : ctl028.Visible = True : ctl029.Visible = False : ctl030.Visible = True
        ctl031.Visible = True : ctl032.Visible = False : ctl033.Visible = True : ctl034.Visible = True : ctl035.Visible = False
        ctl036.Visible = True : ctl037.Visible = True : ctl038.Visible = False : ctl039.Visible = True : ctl040.Visible = True
        ' After the hidden ctl041, ctl042 to ctl047 form an unbroken shown run of six. This ends
        ' the 23 shown controls in the range ctl001 to ctl047.
        ctl041.Visible = False : ctl042.Visible = True : ctl043.Visible = True : ctl044.Visible = True : ctl045.Visible = True
        ' From ctl048 the controls are hidden without a gap up to ctl105.
        ctl046.Visible = True : ctl047.Visible = True : ctl048.Visible = False : ctl049.Visible = False : ctl050.Visible = False
        ctl051.Visible = False : ctl052.Visible = False : ctl053.Visible = False : ctl054.Visible = False : ctl055.Visible = False
        ctl056.Visible = False : ctl057.Visible = False : ctl058.Visible = False : ctl059.Visible = False : ctl060.Visible = False
        ctl061.Visible = False : ctl062.Visible = False : ctl063.Visible = False : ctl064.Visible = False : ctl065.Visible = False
        ctl066.Visible = False : ctl067.Visible = False : ctl068.Visible = False : ctl069.Visible = False : ctl070.Visible = False
        ctl071.Visible = False : ctl072.Visible = False : ctl073.Visible = False : ctl074.Visible = False : ctl075.Visible = False
        ctl076.Visible = False : ctl077.Visible = False : ctl078.Visible = False : ctl079.Visible = False : ctl080.Visible = False
        ctl081.Visible = False : ctl082.Visible = False : ctl083.Visible = False : ctl084.Visible = False : ctl085.Visible = False
        ctl086.Visible = False : ctl087.Visible = False : ctl088.Visible = False : ctl089.Visible = False : ctl090.Visible = False
        ctl091.Visible = False : ctl092.Visible = False : ctl093.Visible = False : ctl094.Visible = False : ctl095.Visible = False
        ctl096.Visible = False : ctl097.Visible = False : ctl098.Visible = False : ctl099.Visible = False : ctl100.Visible = False
        ctl101.Visible = False : ctl102.Visible = False : ctl103.Visible = False : ctl104.Visible = False : ctl105.Visible = False
        ' ctl106 through ctl117 form a shown block of twelve controls.
        ctl106.Visible = True : ctl107.Visible = True : ctl108.Visible = True : ctl109.Visible = True : ctl110.Visible = True
        ctl111.Visible = True : ctl112.Visible = True : ctl113.Visible = True : ctl114.Visible = True : ctl115.Visible = True
        ' The hidden stretch after the block runs from ctl118 up to ctl153.
        ctl116.Visible = True : ctl117.Visible = True : ctl118.Visible = False : ctl119.Visible = False : ctl120.Visible = False
        ctl121.Visible = False : ctl122.Visible = False : ctl123.Visible = False : ctl124.Visible = False : ctl125.Visible = False
        ctl126.Visible = False : ctl127.Visible = False : ctl128.Visible = False : ctl129.Visible = False : ctl130.Visible = False
        ctl131.Visible = False : ctl132.Visible = False : ctl133.Visible = False : ctl134.Visible = False : ctl135.Visible = False
        ctl136.Visible = False : ctl137.Visible = False : ctl138.Visible = False : ctl139.Visible = False : ctl140.Visible = False
        ctl141.Visible = False : ctl142.Visible = False : ctl143.Visible = False : ctl144.Visible = False : ctl145.Visible = False
        ctl146.Visible = False : ctl147.Visible = False : ctl148.Visible = False : ctl149.Visible = False : ctl150.Visible = False
        ' ctl154 to ctl159 are shown, six controls, split across this line and the next.
        ctl151.Visible = False : ctl152.Visible = False : ctl153.Visible = False : ctl154.Visible = True : ctl155.Visible = True
        ctl156.Visible = True : ctl157.Visible = True : ctl158.Visible = True : ctl159.Visible = True : ctl160.Visible = False
        ' From ctl160 to ctl193 all controls are hidden again.
        ctl161.Visible = False : ctl162.Visible = False : ctl163.Visible = False : ctl164.Visible = False : ctl165.Visible = False
        ctl166.Visible = False : ctl167.Visible = False : ctl168.Visible = False : ctl169.Visible = False : ctl170.Visible = False
        ctl171.Visible = False : ctl172.Visible = False : ctl173.Visible = False : ctl174.Visible = False : ctl175.Visible = False
        ctl176.Visible = False : ctl177.Visible = False : ctl178.Visible = False : ctl179.Visible = False : ctl180.Visible = False
        ctl181.Visible = False : ctl182.Visible = False : ctl183.Visible = False : ctl184.Visible = False : ctl185.Visible = False
        ctl186.Visible = False : ctl187.Visible = False : ctl188.Visible = False : ctl189.Visible = False : ctl190.Visible = False
        ' This starts the largest shown run, ctl194 through ctl240, 47 controls in all, which
        ' continues unbroken to the end of the line with ctl240.
        ctl191.Visible = False : ctl192.Visible = False : ctl193.Visible = False : ctl194.Visible = True : ctl195.Visible = True
        ctl196.Visible = True : ctl197.Visible = True : ctl198.Visible = True : ctl199.Visible = True : ctl200.Visible = True
        ctl201.Visible = True : ctl202.Visible = True : ctl203.Visible = True : ctl204.Visible = True : ctl205.Visible = True
        ctl206.Visible = True : ctl207.Visible = True : ctl208.Visible = True : ctl209.Visible = True : ctl210.Visible = True
        ctl211.Visible = True : ctl212.Visible = True : ctl213.Visible = True : ctl214.Visible = True : ctl215.Visible = True
        ctl216.Visible = True : ctl217.Visible = True : ctl218.Visible = True : ctl219.Visible = True : ctl220.Visible = True
        ctl221.Visible = True : ctl222.Visible = True : ctl223.Visible = True : ctl224.Visible = True : ctl225.Visible = True
        ctl226.Visible = True : ctl227.Visible = True : ctl228.Visible = True : ctl229.Visible = True : ctl230.Visible = True
        ctl231.Visible = True : ctl232.Visible = True : ctl233.Visible = True : ctl234.Visible = True : ctl235.Visible = True
        ctl236.Visible = True : ctl237.Visible = True : ctl238.Visible = True : ctl239.Visible = True : ctl240.Visible = True
        ' ctl241 starts a hidden stretch up to ctl310, broken only by ctl278.
        ctl241.Visible = False : ctl242.Visible = False : ctl243.Visible = False : ctl244.Visible = False : ctl245.Visible = False
        ctl246.Visible = False : ctl247.Visible = False : ctl248.Visible = False : ctl249.Visible = False : ctl250.Visible = False
        ctl251.Visible = False : ctl252.Visible = False : ctl253.Visible = False : ctl254.Visible = False : ctl255.Visible = False
        ctl256.Visible = False : ctl257.Visible = False : ctl258.Visible = False : ctl259.Visible = False : ctl260.Visible = False
        ctl261.Visible = False : ctl262.Visible = False : ctl263.Visible = False : ctl264.Visible = False : ctl265.Visible = False
        ctl266.Visible = False : ctl267.Visible = False : ctl268.Visible = False : ctl269.Visible = False : ctl270.Visible = False
        ctl271.Visible = False : ctl272.Visible = False : ctl273.Visible = False : ctl274.Visible = False : ctl275.Visible = False
        ' ctl278 is the only control shown between ctl241 and ctl310. It is a single exception
        ' inside a hidden run, so it is easy to lose when the pattern is edited in bulk.
        ctl276.Visible = False : ctl277.Visible = False : ctl278.Visible = True : ctl279.Visible = False : ctl280.Visible = False
        ctl281.Visible = False : ctl282.Visible = False : ctl283.Visible = False : ctl284.Visible = False : ctl285.Visible = False
        ctl286.Visible = False : ctl287.Visible = False : ctl288.Visible = False : ctl289.Visible = False : ctl290.Visible = False
        ctl291.Visible = False : ctl292.Visible = False : ctl293.Visible = False : ctl294.Visible = False : ctl295.Visible = False
        ctl296.Visible = False : ctl297.Visible = False : ctl298.Visible = False : ctl299.Visible = False : ctl300.Visible = False
        ctl301.Visible = False : ctl302.Visible = False : ctl303.Visible = False : ctl304.Visible = False : ctl305.Visible = False
        ctl306.Visible = False : ctl307.Visible = False : ctl308.Visible = False : ctl309.Visible = False : ctl310.Visible = False
        ' ctl311 through ctl323 are shown, thirteen controls.
        ctl311.Visible = True : ctl312.Visible = True : ctl313.Visible = True : ctl314.Visible = True : ctl315.Visible = True
        ctl316.Visible = True : ctl317.Visible = True : ctl318.Visible = True : ctl319.Visible = True : ctl320.Visible = True
        ' ctl324 begins a hidden stretch that lasts through ctl359.
        ctl321.Visible = True : ctl322.Visible = True : ctl323.Visible = True : ctl324.Visible = False : ctl325.Visible = False
        ctl326.Visible = False : ctl327.Visible = False : ctl328.Visible = False : ctl329.Visible = False : ctl330.Visible = False
        ctl331.Visible = False : ctl332.Visible = False : ctl333.Visible = False : ctl334.Visible = False : ctl335.Visible = False
        ctl336.Visible = False : ctl337.Visible = False : ctl338.Visible = False : ctl339.Visible = False : ctl340.Visible = False
        ctl341.Visible = False : ctl342.Visible = False : ctl343.Visible = False : ctl344.Visible = False : ctl345.Visible = False
        ctl346.Visible = False : ctl347.Visible = False : ctl348.Visible = False : ctl349.Visible = False : ctl350.Visible = False
        ctl351.Visible = False : ctl352.Visible = False : ctl353.Visible = False : ctl354.Visible = False : ctl355.Visible = False
        ' The last shown block starts with ctl360 at the end of this line and runs through ctl377,
        ' eighteen controls.
        ctl356.Visible = False : ctl357.Visible = False : ctl358.Visible = False : ctl359.Visible = False : ctl360.Visible = True
        ctl361.Visible = True : ctl362.Visible = True : ctl363.Visible = True : ctl364.Visible = True : ctl365.Visible = True
        ctl366.Visible = True : ctl367.Visible = True : ctl368.Visible = True : ctl369.Visible = True : ctl370.Visible = True
        ctl371.Visible = True : ctl372.Visible = True : ctl373.Visible = True : ctl374.Visible = True : ctl375.Visible = True
        ' Everything from ctl378 to the end is hidden. If a control is added to the end of the
        ' sequence, it needs its own assignment here, or it keeps whatever Visible state it had
        ' before.
        ctl376.Visible = True : ctl377.Visible = True : ctl378.Visible = False : ctl379.Visible = False : ctl380.Visible = False
        ctl381.Visible = False : ctl382.Visible = False : ctl383.Visible = False : ctl384.Visible = False : ctl385.Visible = False
        ctl386.Visible = False : ctl387.Visible = False : ctl388.Visible = False : ctl389.Visible = False : ctl390.Visible = False
        ctl391.Visible = False : ctl392.Visible = False : ctl393.Visible = False : ctl394.Visible = False : ctl395.Visible = False
        ctl396.Visible = False : ctl397.Visible = False : ctl398.Visible = False : ctl399.Visible = False : ctl400.Visible = False
        ctl401.Visible = False : ctl402.Visible = False : ctl403.Visible = False : ctl404.Visible = False : ctl405.Visible = False
        ctl406.Visible = False : ctl407.Visible = False : ctl408.Visible = False : ctl409.Visible = False : ctl410.Visible = False
        ctl411.Visible = False : ctl412.Visible = False : ctl413.Visible = False : ctl414.Visible = False : ctl415.Visible = False
        ctl416.Visible = False : ctl417.Visible = False : ctl418.Visible = False : ctl419.Visible = False : ctl420.Visible = False
        ctl421.Visible = False : ctl422.Visible = False : ctl423.Visible = False : ctl424.Visible = False : ctl425.Visible = False
        ctl426.Visible = False : ctl427.Visible = False : ctl428.Visible = False : ctl429.Visible = False : ctl430.Visible = False
        ctl431.Visible = False : ctl432.Visible = False : ctl433.Visible = False : ctl434.Visible = False : ctl435.Visible = False
        ctl436.Visible = False : ctl437.Visible = False : ctl438.Visible = False : ctl439.Visible = False : ctl440.Visible = False
        ctl441.Visible = False : ctl442.Visible = False : ctl443.Visible = False : ctl444.Visible = False : ctl445.Visible = False
        ctl446.Visible = False : ctl447.Visible = False : ctl448.Visible = False : ctl449.Visible = False : ctl450.Visible = False
        ctl451.Visible = False : ctl452.Visible = False : ctl453.Visible = False : ctl454.Visible = False : ctl455.Visible = False
        ctl456.Visible = False : ctl457.Visible = False : ctl458.Visible = False : ctl459.Visible = False : ctl460.Visible = False
        ' ctl465 is the last control assigned. No statement follows, so the method ends with the
        ' visibility pattern fully applied and no further checks.
        ctl461.Visible = False : ctl462.Visible = False : ctl463.Visible = False : ctl464.Visible = False : ctl465.Visible = False
    End Sub
#End Region
End Class
