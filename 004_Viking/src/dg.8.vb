' Switches the main window into its connected appearance. In demo mode the work goes to bkd alone.
' Otherwise bil runs first, and then the form enables the device tool-strip buttons, swaps the
' Connect and Disconnect menu entries, hides the ctlOffline controls and shows the ctlOnline
' controls. Globals.TheSkySettings is read once to choose the branch, and every other piece of
' state touched here belongs to the form itself. Because bil runs before any control changes, an
' exception from it leaves the form looking exactly as it did before the call.
#Region "Imports"
Imports ASCOM.Utilities
Imports ASCOM.DriverAccess
Imports System.Net.Sockets
#End Region

Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

    ''' <summary>
    ''' Works entirely through side effects on the form's controls, so it must run on the thread
    ''' that created the form, as WinForms requires. A caller on another thread has to marshal the
    ''' call, for example with Invoke, before reaching it.
    ''' </summary>
    Private Sub bjc()

        ' DeviceType is read once, at the start. Any value other than Enums.eDeviceType.Demo takes
        ' the Else branch and gets the full connected layout, including any further member the
        ' enum may have.
        If Globals.TheSkySettings.DeviceType = Enums.eDeviceType.Demo Then
            ' In demo mode nothing below runs. The tool-strip buttons, the menu items and every
            ' ctlOffline/ctlOnline control keep their previous state unless bkd changes them, so
            ' any appearance demo mode needs has to be produced there.
            Call bkd()
        Else
            ' bil is called first and outside any Try block. If it throws, the exception leaves
            ' this method before any button is enabled or any control is swapped, and the form
            ' keeps its earlier look. Moving the assignments below above this call would show an
            ' online layout even when bil fails.
            Call bil()
            ' The four tspb buttons are enabled together and only in this branch. Nothing in this
            ' method disables them, so turning them off again has to happen elsewhere.
            tspbMontatura.Enabled = True
            tspbCupola.Enabled = True
            tspbRot.Enabled = True
            tspbFuocheggiatore.Enabled = True

            ' Hiding one entry and showing the other in adjacent statements leaves exactly one of
            ' the pair visible after the method returns. As a result, the Connect entry is no
            ' longer offered from this menu while the connected layout is active.
            tsmiConnect.Visible = False
            tsmiDisconnect.Visible = True

            ' From here on, each ctlOffline control is hidden and each ctlOnline control is shown.
            ' The two groups are interleaved, but every statement is an independent property
            ' assignment. Reordering them therefore leaves the same final state and changes only
            ' the sequence in which controls raise VisibleChanged and trigger layout passes.
            ctlOffline001.Visible = False
            ctlOffline002.Visible = False
            ctlOffline003.Visible = False
            ctlOffline004.Visible = False
            ctlOffline005.Visible = False
            ctlOffline006.Visible = False
            ctlOffline007.Visible = False
            ctlOffline008.Visible = False
            ctlOffline009.Visible = False
            ctlOffline010.Visible = False
            ctlOffline011.Visible = False
            ctlOffline012.Visible = False
            ctlOffline013.Visible = False
            ctlOffline014.Visible = False
            ctlOffline015.Visible = False
            ' A control not named in this method keeps whatever Visible value it had when the
            ' connection is made. A new control that must switch with the connection therefore
            ' needs its own assignment added to the matching group here.
            ctlOnline001.Visible = True
            ctlOnline002.Visible = True
            ' Hiding a control that is docked, anchored or inside a flow layout releases its space
            ' to its neighbours. The intermediate layouts between these statements can differ from
            ' the final one, but only the state after the last statement is what the user sees
            ' once the method returns.
            ctlOffline016.Visible = False
            ctlOnline003.Visible = True
            ctlOnline004.Visible = True
            ctlOffline017.Visible = False
            ctlOnline005.Visible = True
            ctlOnline006.Visible = True
            ctlOffline018.Visible = False
            ctlOnline007.Visible = True
            ctlOnline008.Visible = True
            ctlOffline019.Visible = False
            ctlOnline009.Visible = True
            ctlOnline010.Visible = True
            ctlOffline020.Visible = False
            ctlOnline011.Visible = True
            ctlOnline012.Visible = True
            ctlOffline021.Visible = False
            ctlOnline013.Visible = True
            ctlOnline014.Visible = True
            ctlOffline022.Visible = False
            ctlOnline015.Visible = True
            ctlOnline016.Visible = True
            ctlOffline023.Visible = False
            ctlOnline017.Visible = True
            ctlOnline018.Visible = True
            ctlOnline019.Visible = True
            ctlOnline020.Visible = True
            ctlOnline021.Visible = True
            ctlOnline022.Visible = True
            ctlOnline023.Visible = True
            ctlOnline024.Visible = True
            ctlOffline024.Visible = False
            ctlOffline025.Visible = False
            ctlOffline026.Visible = False
            ctlOffline027.Visible = False
            ctlOffline028.Visible = False
            ctlOffline029.Visible = False
            ctlOffline030.Visible = False
            ctlOffline031.Visible = False
            ctlOffline032.Visible = False
            ctlOffline033.Visible = False
            ctlOffline034.Visible = False
            ctlOffline035.Visible = False
            ctlOffline036.Visible = False
            ctlOffline037.Visible = False
            ctlOffline038.Visible = False
            ctlOffline039.Visible = False
            ' Assigning a Visible value that already matches the control's current value raises no
            ' VisibleChanged event. Calling this branch twice in a row therefore leaves the
            ' controls as one call does, though bil still runs again on the second call.
            ctlOnline025.Visible = True
            ctlOnline026.Visible = True
            ctlOffline040.Visible = False
            ctlOnline027.Visible = True
            ctlOnline028.Visible = True
            ctlOffline041.Visible = False
            ctlOnline029.Visible = True
            ctlOnline030.Visible = True
            ctlOffline042.Visible = False
            ctlOnline031.Visible = True
            ctlOnline032.Visible = True
            ctlOffline043.Visible = False
            ctlOnline033.Visible = True
            ctlOnline034.Visible = True
            ctlOffline044.Visible = False
            ctlOnline035.Visible = True
            ctlOnline036.Visible = True
            ctlOffline045.Visible = False
            ctlOnline037.Visible = True
            ctlOnline038.Visible = True
            ctlOffline046.Visible = False
            ctlOnline039.Visible = True
            ctlOnline040.Visible = True
            ctlOffline047.Visible = False
            ctlOffline048.Visible = False
            ctlOffline049.Visible = False
            ctlOffline050.Visible = False
            ctlOffline051.Visible = False
            ctlOffline052.Visible = False
            ctlOffline053.Visible = False
            ctlOffline054.Visible = False
            ctlOffline055.Visible = False
            ctlOffline056.Visible = False
            ctlOffline057.Visible = False
            ctlOffline058.Visible = False
            ctlOffline059.Visible = False
            ctlOffline060.Visible = False
            ctlOffline061.Visible = False
            ctlOffline062.Visible = False
            ctlOffline063.Visible = False
            ' ctlOnline041 through ctlOnline056 are shown as one block with no hide in between. No
            ' condition guards any of these assignments, so each control becomes visible
            ' regardless of its earlier state.
            ctlOnline041.Visible = True
            ctlOnline042.Visible = True
            ctlOnline043.Visible = True
            ctlOnline044.Visible = True
            ctlOnline045.Visible = True
            ctlOnline046.Visible = True
            ctlOnline047.Visible = True
            ctlOnline048.Visible = True
            ctlOnline049.Visible = True
            ctlOnline050.Visible = True
            ctlOnline051.Visible = True
            ctlOnline052.Visible = True
            ctlOnline053.Visible = True
            ctlOnline054.Visible = True
            ctlOnline055.Visible = True
            ctlOnline056.Visible = True
            ' The offline numbering carries on from ctlOffline063 to ctlOffline064 across the
            ' online block above. The numbers follow the order of statements in this list, so a
            ' gap in either sequence would mean a control is not being switched.
            ctlOffline064.Visible = False
            ctlOffline065.Visible = False
            ctlOffline066.Visible = False
            ctlOffline067.Visible = False
            ctlOffline068.Visible = False
            ctlOffline069.Visible = False
            ctlOffline070.Visible = False
            ctlOffline071.Visible = False
            ctlOffline072.Visible = False
            ctlOffline073.Visible = False
            ctlOffline074.Visible = False
            ctlOffline075.Visible = False
            ctlOffline076.Visible = False
            ctlOffline077.Visible = False
            ctlOffline078.Visible = False
            ctlOffline079.Visible = False
            ctlOffline080.Visible = False
            ctlOffline081.Visible = False
            ctlOffline082.Visible = False
            ctlOffline083.Visible = False
            ctlOffline084.Visible = False
            ctlOffline085.Visible = False
            ctlOffline086.Visible = False
            ctlOffline087.Visible = False
            ctlOffline088.Visible = False
            ctlOffline089.Visible = False
            ctlOffline090.Visible = False
            ctlOffline091.Visible = False
            ctlOffline092.Visible = False
            ctlOffline093.Visible = False
            ctlOffline094.Visible = False
            ctlOffline095.Visible = False
            ' Only four controls, ctlOnline057 to ctlOnline060, sit between the offline runs that
            ' end at ctlOffline095 and restart at ctlOffline096.
            ctlOnline057.Visible = True
            ctlOnline058.Visible = True
            ctlOnline059.Visible = True
            ctlOnline060.Visible = True
            ctlOffline096.Visible = False
            ctlOffline097.Visible = False
            ctlOffline098.Visible = False
            ctlOffline099.Visible = False
            ctlOffline100.Visible = False
            ctlOffline101.Visible = False
            ctlOffline102.Visible = False
            ctlOffline103.Visible = False
            ctlOffline104.Visible = False
            ctlOffline105.Visible = False
            ctlOffline106.Visible = False
            ctlOffline107.Visible = False
            ctlOffline108.Visible = False
            ctlOffline109.Visible = False
            ctlOffline110.Visible = False
            ctlOffline111.Visible = False
            ctlOffline112.Visible = False
            ctlOffline113.Visible = False
            ctlOffline114.Visible = False
            ctlOffline115.Visible = False
            ctlOffline116.Visible = False
            ctlOffline117.Visible = False
            ctlOffline118.Visible = False
            ctlOffline119.Visible = False
            ctlOffline120.Visible = False
            ctlOffline121.Visible = False
            ctlOffline122.Visible = False
            ctlOffline123.Visible = False
            ctlOffline124.Visible = False
            ctlOffline125.Visible = False
            ctlOffline126.Visible = False
            ctlOffline127.Visible = False
            ctlOffline128.Visible = False
            ctlOffline129.Visible = False
            ctlOffline130.Visible = False
            ctlOffline131.Visible = False
            ' ctlOnline061 through ctlOnline111 form the longest run of shows in the method. Each
            ' assignment stores a Boolean into a form field, so the only way this stretch can fail
            ' is a NullReferenceException if one of the fields is Nothing when the method runs.
            ctlOnline061.Visible = True
            ctlOnline062.Visible = True
            ctlOnline063.Visible = True
            ctlOnline064.Visible = True
            ctlOnline065.Visible = True
            ctlOnline066.Visible = True
            ctlOnline067.Visible = True
            ctlOnline068.Visible = True
            ctlOnline069.Visible = True
            ctlOnline070.Visible = True
            ctlOnline071.Visible = True
            ctlOnline072.Visible = True
            ctlOnline073.Visible = True
            ctlOnline074.Visible = True
            ctlOnline075.Visible = True
            ctlOnline076.Visible = True
            ctlOnline077.Visible = True
            ctlOnline078.Visible = True
            ctlOnline079.Visible = True
            ctlOnline080.Visible = True
            ctlOnline081.Visible = True
            ctlOnline082.Visible = True
            ctlOnline083.Visible = True
            ctlOnline084.Visible = True
            ctlOnline085.Visible = True
            ctlOnline086.Visible = True
            ctlOnline087.Visible = True
            ctlOnline088.Visible = True
            ctlOnline089.Visible = True
            ctlOnline090.Visible = True
            ctlOnline091.Visible = True
            ctlOnline092.Visible = True
            ctlOnline093.Visible = True
            ctlOnline094.Visible = True
            ctlOnline095.Visible = True
            ctlOnline096.Visible = True
            ctlOnline097.Visible = True
            ctlOnline098.Visible = True
            ctlOnline099.Visible = True
            ctlOnline100.Visible = True
            ctlOnline101.Visible = True
            ctlOnline102.Visible = True
            ctlOnline103.Visible = True
            ctlOnline104.Visible = True
            ctlOnline105.Visible = True
            ctlOnline106.Visible = True
            ctlOnline107.Visible = True
            ctlOnline108.Visible = True
            ctlOnline109.Visible = True
            ctlOnline110.Visible = True
            ctlOnline111.Visible = True
            ' The hide runs resume at ctlOffline132, continuing the offline sequence without a gap
            ' from ctlOffline131 above.
            ctlOffline132.Visible = False
            ctlOffline133.Visible = False
            ctlOffline134.Visible = False
            ctlOffline135.Visible = False
            ctlOffline136.Visible = False
            ctlOffline137.Visible = False
            ctlOffline138.Visible = False
            ctlOffline139.Visible = False
            ctlOffline140.Visible = False
            ctlOffline141.Visible = False
            ctlOffline142.Visible = False
            ctlOffline143.Visible = False
            ctlOffline144.Visible = False
            ctlOffline145.Visible = False
            ctlOffline146.Visible = False
            ctlOffline147.Visible = False
            ctlOffline148.Visible = False
            ctlOffline149.Visible = False
            ctlOffline150.Visible = False
            ctlOffline151.Visible = False
            ctlOffline152.Visible = False
            ctlOffline153.Visible = False
            ctlOffline154.Visible = False
            ctlOffline155.Visible = False
            ctlOffline156.Visible = False
            ctlOffline157.Visible = False
            ctlOffline158.Visible = False
            ctlOffline159.Visible = False
            ctlOffline160.Visible = False
            ctlOffline161.Visible = False
            ctlOffline162.Visible = False
            ctlOffline163.Visible = False
            ' ctlOnline112 through ctlOnline129 are shown next. As with the earlier blocks,
            ' whether each one was visible before makes no difference to the result.
            ctlOnline112.Visible = True
            ctlOnline113.Visible = True
            ctlOnline114.Visible = True
            ctlOnline115.Visible = True
            ctlOnline116.Visible = True
            ctlOnline117.Visible = True
            ctlOnline118.Visible = True
            ctlOnline119.Visible = True
            ctlOnline120.Visible = True
            ctlOnline121.Visible = True
            ctlOnline122.Visible = True
            ctlOnline123.Visible = True
            ctlOnline124.Visible = True
            ctlOnline125.Visible = True
            ctlOnline126.Visible = True
            ctlOnline127.Visible = True
            ctlOnline128.Visible = True
            ctlOnline129.Visible = True
            ctlOffline164.Visible = False
            ctlOffline165.Visible = False
            ctlOffline166.Visible = False
            ctlOffline167.Visible = False
            ctlOffline168.Visible = False
            ctlOffline169.Visible = False
            ctlOffline170.Visible = False
            ctlOffline171.Visible = False
            ctlOffline172.Visible = False
            ctlOffline173.Visible = False
            ctlOffline174.Visible = False
            ctlOffline175.Visible = False
            ctlOffline176.Visible = False
            ctlOffline177.Visible = False
            ctlOffline178.Visible = False
            ctlOffline179.Visible = False
            ' ctlOnline130 through ctlOnline146 follow the ctlOffline164 to ctlOffline179 hides.
            ' The alternation between hide and show blocks has no effect on the final state.
            ctlOnline130.Visible = True
            ctlOnline131.Visible = True
            ctlOnline132.Visible = True
            ctlOnline133.Visible = True
            ctlOnline134.Visible = True
            ctlOnline135.Visible = True
            ctlOnline136.Visible = True
            ctlOnline137.Visible = True
            ctlOnline138.Visible = True
            ctlOnline139.Visible = True
            ctlOnline140.Visible = True
            ctlOnline141.Visible = True
            ctlOnline142.Visible = True
            ctlOnline143.Visible = True
            ctlOnline144.Visible = True
            ctlOnline145.Visible = True
            ctlOnline146.Visible = True
            ctlOffline180.Visible = False
            ctlOffline181.Visible = False
            ctlOffline182.Visible = False
            ctlOffline183.Visible = False
            ctlOffline184.Visible = False
            ctlOffline185.Visible = False
            ctlOffline186.Visible = False
            ctlOffline187.Visible = False
            ctlOffline188.Visible = False
            ctlOffline189.Visible = False
            ctlOffline190.Visible = False
            ctlOffline191.Visible = False
            ctlOffline192.Visible = False
            ctlOffline193.Visible = False
            ctlOffline194.Visible = False
            ctlOffline195.Visible = False
            ctlOffline196.Visible = False
            ctlOffline197.Visible = False
            ctlOffline198.Visible = False
            ctlOffline199.Visible = False
            ctlOffline200.Visible = False
            ctlOffline201.Visible = False
            ctlOffline202.Visible = False
            ctlOffline203.Visible = False
            ctlOffline204.Visible = False
            ctlOffline205.Visible = False
            ctlOffline206.Visible = False
            ctlOffline207.Visible = False
            ctlOffline208.Visible = False
            ctlOffline209.Visible = False
            ctlOffline210.Visible = False
            ctlOffline211.Visible = False
            ' ctlOnline147 through ctlOnline159 are the last controls shown. After this block
            ' every online control from ctlOnline001 to ctlOnline159 has Visible set to True.
            ctlOnline147.Visible = True
            ctlOnline148.Visible = True
            ctlOnline149.Visible = True
            ctlOnline150.Visible = True
            ctlOnline151.Visible = True
            ctlOnline152.Visible = True
            ctlOnline153.Visible = True
            ctlOnline154.Visible = True
            ctlOnline155.Visible = True
            ctlOnline156.Visible = True
            ctlOnline157.Visible = True
            ctlOnline158.Visible = True
            ctlOnline159.Visible = True
            ' The final block only hides, covering ctlOffline212 through ctlOffline304, so the
            ' last visibility change this method makes is a hide.
            ctlOffline212.Visible = False
            ctlOffline213.Visible = False
            ctlOffline214.Visible = False
            ctlOffline215.Visible = False
            ctlOffline216.Visible = False
            ctlOffline217.Visible = False
            ctlOffline218.Visible = False
            ctlOffline219.Visible = False
            ctlOffline220.Visible = False
            ctlOffline221.Visible = False
            ctlOffline222.Visible = False
            ctlOffline223.Visible = False
            ctlOffline224.Visible = False
            ctlOffline225.Visible = False
            ctlOffline226.Visible = False
            ctlOffline227.Visible = False
            ctlOffline228.Visible = False
            ctlOffline229.Visible = False
            ctlOffline230.Visible = False
            ctlOffline231.Visible = False
            ctlOffline232.Visible = False
            ctlOffline233.Visible = False
            ctlOffline234.Visible = False
            ctlOffline235.Visible = False
            ctlOffline236.Visible = False
            ctlOffline237.Visible = False
            ctlOffline238.Visible = False
            ctlOffline239.Visible = False
            ctlOffline240.Visible = False
            ctlOffline241.Visible = False
            ctlOffline242.Visible = False
            ctlOffline243.Visible = False
            ctlOffline244.Visible = False
            ctlOffline245.Visible = False
            ctlOffline246.Visible = False
            ctlOffline247.Visible = False
            ctlOffline248.Visible = False
            ctlOffline249.Visible = False
            ctlOffline250.Visible = False
            ctlOffline251.Visible = False
            ctlOffline252.Visible = False
            ctlOffline253.Visible = False
            ctlOffline254.Visible = False
            ctlOffline255.Visible = False
            ctlOffline256.Visible = False
            ctlOffline257.Visible = False
            ctlOffline258.Visible = False
            ctlOffline259.Visible = False
            ctlOffline260.Visible = False
            ctlOffline261.Visible = False
            ctlOffline262.Visible = False
            ctlOffline263.Visible = False
            ctlOffline264.Visible = False
            ctlOffline265.Visible = False
            ctlOffline266.Visible = False
            ctlOffline267.Visible = False
            ctlOffline268.Visible = False
            ctlOffline269.Visible = False
            ctlOffline270.Visible = False
            ctlOffline271.Visible = False
            ctlOffline272.Visible = False
            ctlOffline273.Visible = False
            ctlOffline274.Visible = False
            ctlOffline275.Visible = False
            ctlOffline276.Visible = False
            ctlOffline277.Visible = False
            ctlOffline278.Visible = False
            ctlOffline279.Visible = False
            ctlOffline280.Visible = False
            ctlOffline281.Visible = False
            ctlOffline282.Visible = False
            ctlOffline283.Visible = False
            ctlOffline284.Visible = False
            ctlOffline285.Visible = False
            ctlOffline286.Visible = False
            ctlOffline287.Visible = False
            ctlOffline288.Visible = False
            ctlOffline289.Visible = False
            ctlOffline290.Visible = False
            ctlOffline291.Visible = False
            ctlOffline292.Visible = False
            ctlOffline293.Visible = False
            ctlOffline294.Visible = False
            ctlOffline295.Visible = False
            ctlOffline296.Visible = False
            ctlOffline297.Visible = False
            ctlOffline298.Visible = False
            ctlOffline299.Visible = False
            ctlOffline300.Visible = False
            ctlOffline301.Visible = False
            ctlOffline302.Visible = False
            ctlOffline303.Visible = False
            ' After this statement, every control from ctlOffline001 to ctlOffline304 is hidden
            ' and every control from ctlOnline001 to ctlOnline159 is visible. That is the state
            ' the rest of the form sees once the Else branch completes.
            ctlOffline304.Visible = False
        End If
    End Sub

End Class
