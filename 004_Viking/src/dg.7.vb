Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

#Region "Private functions"

    ''' <summary>
    ''' Lays out the settings window for a standard user. Demo mode gets its own layout and returns
    ''' early. Every other mode starts from the expert layout and then narrows it. Any layout
    ''' applied after this call overrides the choices made here.
    ''' </summary>
    Private Sub SetFormUser()

        ' Only Demo is tested. Any other value of SW_ExpertMode falls through to the user layout
        ' below.
        If ci.objUserSetting.SW_ExpertMode = UserModes.Mode.Demo Then
            ' In demo mode this call is the only layout work done here. None of the named sections
            ' and none of the 450 numbered controls is set by this method, so their visibility
            ' comes only from SetFormDemo and from whatever state the form already had.
            SetFormDemo()
            ' Without this return, the expert layout and the user visibility below would be
            ' applied on top of the demo layout, undoing it.
            Exit Sub
        End If

        ' This must run before the assignments below, because each one overrides what the expert
        ' layout set. Any control or property not assigned here keeps whatever state it had after
        ' this call. The telescope, dome, dome park and profile sections are only enabled, not
        ' made visible, so their visibility stays as it was left.
        SetFormExpert()

        '-------------------------------------------------------------------------------------
        ' (EXPERT) telescope ok
        EXPE_BaseTelescope.Enabled = True

        ' Dome ok
        EXPE_BaseDome.Enabled = True

        ' dome park ok
        EXPE_BaseDome_dome_park.Enabled = True

        ' przebiegi ok
        EXPE_BaseProfile.Enabled = True

        ' TLG-AZ ok
        EXPE_BaseTLG_AZ.Visible = False

        ' TH ok
        EXPE_BaseTelescopeTH.Visible = False

        ' LX ok
        Me.EXPE_BaseTelescopeLX200LX_FS.Visible = False
        ' Like the sections above, these are hidden for a standard user every time. No setting or
        ' attached device is checked before hiding them.
        Me.EXPE_BaseTelescopeLX200GPS.Visible = False

        ' PegasusFocuserPAR ok
        Me.EXPE_BaseFocuserPAR.Visible = False

        ' toms ok
        Me.EXPE_BaseTellsonComSpe.Visible = False

        ' video ok
        Me.EXPE_BaseVideo_Frame.Visible = False
        ' In Windows Forms a hidden container also hides its children. So if EXPE_BaseVideo sits
        ' inside EXPE_BaseVideo_Frame, showing it again needs the frame shown as well.
        Me.EXPE_BaseVideo.Visible = False

        ' CCD video ok
        Me.EXPE_BaseCCDCamera_video.Visible = False

        ' camera video
        Me.EXPE_BaseCAM.Visible = False

        ' astro timer ok
        Me.EXPE_BaseAstroTimer.Visible = False

        ' foglio excel
        Me.EXPE_BaseSpreedSheet.Visible = False

        ' Apex 1.25 Mechanics
        Me.Apex.Visible = False

        'server AWR
        Me.EXPE_BaseWeather7000.Visible = False
        ' This is the last named section. After it, the numbered controls are handled only by
        ' their number.
        Me.EXPE_BaseTHETIS01.Visible = False

        '-------------------------------------------------------------------------------------
        SettingControl001.Visible = False
        ' Every numbered control from 001 to 450 gets an explicit value. The result therefore
        ' never depends on its designer default or on what the expert layout left. 73 of the 450
        ' end up shown: 003-004, 006-007, 009-010, 012-013, 051-052, 054-055, 091-092, 139-140,
        ' 155-156, 167-168, 179-197, 262-267, 296-298, 345-352, 388-395 and 421-429.
        SettingControl002.Visible = False
        ' Setting Visible to True only displays a control whose parent container is shown too. A
        ' True here has no visible effect under a hidden parent.
        SettingControl003.Visible = True
        ' The first shown controls come in pairs, each preceded by one hidden control. 001-002 are
        ' hidden, then 003-004 are shown; 005 is hidden, then 006-007; 008, then 009-010; 011,
        ' then 012-013. Each pair starts at a multiple of three.
        SettingControl004.Visible = True
        ' Hiding a control changes only whether it is displayed. Its value, its text and its
        ' Enabled state stay as they were, so a hidden setting still holds whatever SetFormExpert
        ' or earlier code put into it, and code that reads it later still gets that value.
        SettingControl005.Visible = False
        SettingControl006.Visible = True
        SettingControl007.Visible = True
        SettingControl008.Visible = False
        SettingControl009.Visible = True
        SettingControl010.Visible = True
        SettingControl011.Visible = False
        SettingControl012.Visible = True
        SettingControl013.Visible = True
        ' From here through 050 runs the first long hidden stretch, 37 controls. After 013, the
        ' next control a standard user sees is 051.
        SettingControl014.Visible = False
        SettingControl015.Visible = False
        SettingControl016.Visible = False
        SettingControl017.Visible = False
        SettingControl018.Visible = False
        SettingControl019.Visible = False
        SettingControl020.Visible = False
        SettingControl021.Visible = False
        SettingControl022.Visible = False
        SettingControl023.Visible = False
        SettingControl024.Visible = False
        SettingControl025.Visible = False
        SettingControl026.Visible = False
        ' In Windows Forms a change in Visible raises the control's VisibleChanged event. Any
        ' handler attached to one of these controls therefore runs during this method, once for
        ' each control whose value actually changes from what SetFormExpert left.
        SettingControl027.Visible = False
        SettingControl028.Visible = False
        SettingControl029.Visible = False
        SettingControl030.Visible = False
        SettingControl031.Visible = False
        SettingControl032.Visible = False
        SettingControl033.Visible = False
        SettingControl034.Visible = False
        SettingControl035.Visible = False
        SettingControl036.Visible = False
        SettingControl037.Visible = False
        SettingControl038.Visible = False
        SettingControl039.Visible = False
        SettingControl040.Visible = False
        SettingControl041.Visible = False
        SettingControl042.Visible = False
        SettingControl043.Visible = False
        SettingControl044.Visible = False
        SettingControl045.Visible = False
        SettingControl046.Visible = False
        SettingControl047.Visible = False
        SettingControl048.Visible = False
        SettingControl049.Visible = False
        SettingControl050.Visible = False
        ' 051-052 and 054-055 repeat the opening pattern: two shown, one hidden (053), two shown.
        ' With the four pairs above, that makes 12 shown controls among the first 55 numbers.
        SettingControl051.Visible = True
        SettingControl052.Visible = True
        SettingControl053.Visible = False
        SettingControl054.Visible = True
        SettingControl055.Visible = True
        ' 056 through 090 are hidden, 35 controls in a row. 091-092 is the only shown pair between
        ' 056 and 138.
        SettingControl056.Visible = False
        SettingControl057.Visible = False
        SettingControl058.Visible = False
        SettingControl059.Visible = False
        SettingControl060.Visible = False
        SettingControl061.Visible = False
        SettingControl062.Visible = False
        SettingControl063.Visible = False
        SettingControl064.Visible = False
        SettingControl065.Visible = False
        SettingControl066.Visible = False
        SettingControl067.Visible = False
        SettingControl068.Visible = False
        SettingControl069.Visible = False
        SettingControl070.Visible = False
        SettingControl071.Visible = False
        SettingControl072.Visible = False
        SettingControl073.Visible = False
        SettingControl074.Visible = False
        SettingControl075.Visible = False
        SettingControl076.Visible = False
        ' Each line sets one property of a different control, and no line reads another control's
        ' state. The numbered lines can therefore be reordered among themselves without changing
        ' the result. Only their place after SetFormExpert matters.
        SettingControl077.Visible = False
        SettingControl078.Visible = False
        SettingControl079.Visible = False
        SettingControl080.Visible = False
        SettingControl081.Visible = False
        SettingControl082.Visible = False
        SettingControl083.Visible = False
        SettingControl084.Visible = False
        SettingControl085.Visible = False
        SettingControl086.Visible = False
        SettingControl087.Visible = False
        SettingControl088.Visible = False
        SettingControl089.Visible = False
        SettingControl090.Visible = False
        ' 091-092 is the sixth shown pair counting from 003-004. Like the earlier pairs, it sits
        ' between hidden controls on both sides, 090 and 093.
        SettingControl091.Visible = True
        SettingControl092.Visible = True
        ' 093 through 138 are hidden, 46 controls. That is the same count as the later hidden run
        ' 299-344, and the second-longest hidden stretch after 198-261.
        SettingControl093.Visible = False
        SettingControl094.Visible = False
        SettingControl095.Visible = False
        SettingControl096.Visible = False
        SettingControl097.Visible = False
        SettingControl098.Visible = False
        SettingControl099.Visible = False
        SettingControl100.Visible = False
        SettingControl101.Visible = False
        SettingControl102.Visible = False
        SettingControl103.Visible = False
        SettingControl104.Visible = False
        SettingControl105.Visible = False
        SettingControl106.Visible = False
        SettingControl107.Visible = False
        SettingControl108.Visible = False
        SettingControl109.Visible = False
        SettingControl110.Visible = False
        SettingControl111.Visible = False
        SettingControl112.Visible = False
        SettingControl113.Visible = False
        SettingControl114.Visible = False
        SettingControl115.Visible = False
        SettingControl116.Visible = False
        SettingControl117.Visible = False
        SettingControl118.Visible = False
        SettingControl119.Visible = False
        SettingControl120.Visible = False
        SettingControl121.Visible = False
        SettingControl122.Visible = False
        SettingControl123.Visible = False
        SettingControl124.Visible = False
        SettingControl125.Visible = False
        SettingControl126.Visible = False
        SettingControl127.Visible = False
        SettingControl128.Visible = False
        SettingControl129.Visible = False
        SettingControl130.Visible = False
        SettingControl131.Visible = False
        SettingControl132.Visible = False
        SettingControl133.Visible = False
        SettingControl134.Visible = False
        SettingControl135.Visible = False
        SettingControl136.Visible = False
        SettingControl137.Visible = False
        SettingControl138.Visible = False
        ' 139-140, 155-156 and 167-168 are three separate shown pairs. The gaps between them stay
        ' hidden: 141-154 has 14 controls and 157-166 has 10. The starts of the pairs are 16 and
        ' then 12 numbers apart.
        SettingControl139.Visible = True
        SettingControl140.Visible = True
        SettingControl141.Visible = False
        SettingControl142.Visible = False
        SettingControl143.Visible = False
        SettingControl144.Visible = False
        SettingControl145.Visible = False
        SettingControl146.Visible = False
        SettingControl147.Visible = False
        SettingControl148.Visible = False
        SettingControl149.Visible = False
        SettingControl150.Visible = False
        SettingControl151.Visible = False
        SettingControl152.Visible = False
        SettingControl153.Visible = False
        SettingControl154.Visible = False
        ' Worked check for this stretch: 139 to 168 holds 30 numbers, of which 6 are shown (three
        ' pairs) and 24 are hidden (14 plus 10).
        SettingControl155.Visible = True
        SettingControl156.Visible = True
        SettingControl157.Visible = False
        SettingControl158.Visible = False
        SettingControl159.Visible = False
        SettingControl160.Visible = False
        SettingControl161.Visible = False
        SettingControl162.Visible = False
        SettingControl163.Visible = False
        SettingControl164.Visible = False
        SettingControl165.Visible = False
        SettingControl166.Visible = False
        ' This is the last two-control pair. Every shown run after it is longer, with three, six,
        ' eight, nine or nineteen controls.
        SettingControl167.Visible = True
        SettingControl168.Visible = True
        ' 169 through 178 are hidden, ten controls, before the long shown run that starts at 179.
        SettingControl169.Visible = False
        SettingControl170.Visible = False
        SettingControl171.Visible = False
        SettingControl172.Visible = False
        SettingControl173.Visible = False
        SettingControl174.Visible = False
        SettingControl175.Visible = False
        SettingControl176.Visible = False
        SettingControl177.Visible = False
        SettingControl178.Visible = False
        ' 179 to 197 is the longest shown run, 19 controls in a row. Moving one control out of the
        ' user layout means setting only that line to False.
        SettingControl179.Visible = True
        SettingControl180.Visible = True
        SettingControl181.Visible = True
        SettingControl182.Visible = True
        SettingControl183.Visible = True
        SettingControl184.Visible = True
        ' Reading Visible back in Windows Forms returns the effective state. A control set to True
        ' here still reads as False while any of its parents is hidden, so later code that tests
        ' Visible sees what is on screen, not the value assigned here.
        SettingControl185.Visible = True
        SettingControl186.Visible = True
        SettingControl187.Visible = True
        SettingControl188.Visible = True
        SettingControl189.Visible = True
        SettingControl190.Visible = True
        SettingControl191.Visible = True
        SettingControl192.Visible = True
        SettingControl193.Visible = True
        SettingControl194.Visible = True
        SettingControl195.Visible = True
        SettingControl196.Visible = True
        SettingControl197.Visible = True
        ' 198 through 261 is the longest hidden run, 64 controls. Between 197 and 262, no numbered
        ' control is shown to a standard user.
        SettingControl198.Visible = False
        SettingControl199.Visible = False
        SettingControl200.Visible = False
        SettingControl201.Visible = False
        SettingControl202.Visible = False
        SettingControl203.Visible = False
        SettingControl204.Visible = False
        SettingControl205.Visible = False
        SettingControl206.Visible = False
        SettingControl207.Visible = False
        SettingControl208.Visible = False
        SettingControl209.Visible = False
        SettingControl210.Visible = False
        SettingControl211.Visible = False
        SettingControl212.Visible = False
        SettingControl213.Visible = False
        SettingControl214.Visible = False
        SettingControl215.Visible = False
        SettingControl216.Visible = False
        SettingControl217.Visible = False
        SettingControl218.Visible = False
        SettingControl219.Visible = False
        SettingControl220.Visible = False
        SettingControl221.Visible = False
        SettingControl222.Visible = False
        SettingControl223.Visible = False
        SettingControl224.Visible = False
        SettingControl225.Visible = False
        SettingControl226.Visible = False
        SettingControl227.Visible = False
        SettingControl228.Visible = False
        SettingControl229.Visible = False
        SettingControl230.Visible = False
        SettingControl231.Visible = False
        SettingControl232.Visible = False
        SettingControl233.Visible = False
        SettingControl234.Visible = False
        ' Each name here refers to a control field on the form. Renaming or deleting one of these
        ' controls in the designer makes this method fail to compile until the matching line is
        ' changed too.
        SettingControl235.Visible = False
        SettingControl236.Visible = False
        SettingControl237.Visible = False
        SettingControl238.Visible = False
        SettingControl239.Visible = False
        SettingControl240.Visible = False
        SettingControl241.Visible = False
        SettingControl242.Visible = False
        SettingControl243.Visible = False
        SettingControl244.Visible = False
        SettingControl245.Visible = False
        SettingControl246.Visible = False
        SettingControl247.Visible = False
        SettingControl248.Visible = False
        SettingControl249.Visible = False
        SettingControl250.Visible = False
        SettingControl251.Visible = False
        SettingControl252.Visible = False
        SettingControl253.Visible = False
        SettingControl254.Visible = False
        SettingControl255.Visible = False
        SettingControl256.Visible = False
        SettingControl257.Visible = False
        SettingControl258.Visible = False
        SettingControl259.Visible = False
        SettingControl260.Visible = False
        SettingControl261.Visible = False
        ' 262-267 are six shown controls in a row. Only 179-197 (19), 421-429 (9), 345-352 (8) and
        ' 388-395 (8) are longer.
        SettingControl262.Visible = True
        SettingControl263.Visible = True
        SettingControl264.Visible = True
        SettingControl265.Visible = True
        SettingControl266.Visible = True
        SettingControl267.Visible = True
        ' 268 through 295 are hidden, 28 controls.
        SettingControl268.Visible = False
        SettingControl269.Visible = False
        SettingControl270.Visible = False
        SettingControl271.Visible = False
        SettingControl272.Visible = False
        SettingControl273.Visible = False
        SettingControl274.Visible = False
        SettingControl275.Visible = False
        SettingControl276.Visible = False
        SettingControl277.Visible = False
        SettingControl278.Visible = False
        SettingControl279.Visible = False
        SettingControl280.Visible = False
        SettingControl281.Visible = False
        SettingControl282.Visible = False
        SettingControl283.Visible = False
        SettingControl284.Visible = False
        SettingControl285.Visible = False
        SettingControl286.Visible = False
        SettingControl287.Visible = False
        SettingControl288.Visible = False
        SettingControl289.Visible = False
        SettingControl290.Visible = False
        SettingControl291.Visible = False
        SettingControl292.Visible = False
        SettingControl293.Visible = False
        SettingControl294.Visible = False
        SettingControl295.Visible = False
        ' 296-298 is the only shown run of exactly three. Every other shown run has two, six,
        ' eight, nine or nineteen controls.
        SettingControl296.Visible = True
        SettingControl297.Visible = True
        SettingControl298.Visible = True
        ' 299 through 344 are hidden, 46 controls, the same length as 093-138.
        SettingControl299.Visible = False
        SettingControl300.Visible = False
        SettingControl301.Visible = False
        SettingControl302.Visible = False
        SettingControl303.Visible = False
        SettingControl304.Visible = False
        SettingControl305.Visible = False
        SettingControl306.Visible = False
        SettingControl307.Visible = False
        SettingControl308.Visible = False
        SettingControl309.Visible = False
        SettingControl310.Visible = False
        SettingControl311.Visible = False
        SettingControl312.Visible = False
        SettingControl313.Visible = False
        SettingControl314.Visible = False
        SettingControl315.Visible = False
        SettingControl316.Visible = False
        SettingControl317.Visible = False
        SettingControl318.Visible = False
        SettingControl319.Visible = False
        SettingControl320.Visible = False
        SettingControl321.Visible = False
        SettingControl322.Visible = False
        SettingControl323.Visible = False
        SettingControl324.Visible = False
        ' The numbered assignments change Visible only and never Enabled. A numbered control that
        ' SetFormExpert disabled stays disabled even when it is shown here.
        SettingControl325.Visible = False
        SettingControl326.Visible = False
        SettingControl327.Visible = False
        SettingControl328.Visible = False
        SettingControl329.Visible = False
        SettingControl330.Visible = False
        SettingControl331.Visible = False
        SettingControl332.Visible = False
        SettingControl333.Visible = False
        SettingControl334.Visible = False
        SettingControl335.Visible = False
        SettingControl336.Visible = False
        SettingControl337.Visible = False
        SettingControl338.Visible = False
        SettingControl339.Visible = False
        SettingControl340.Visible = False
        SettingControl341.Visible = False
        SettingControl342.Visible = False
        SettingControl343.Visible = False
        SettingControl344.Visible = False
        ' 345-352 are eight shown controls. The run 388-395 below has the same length and starts
        ' 43 numbers further on.
        SettingControl345.Visible = True
        SettingControl346.Visible = True
        SettingControl347.Visible = True
        SettingControl348.Visible = True
        SettingControl349.Visible = True
        SettingControl350.Visible = True
        SettingControl351.Visible = True
        SettingControl352.Visible = True
        ' 353 through 387 are hidden, 35 controls, the same count as 056-090.
        SettingControl353.Visible = False
        SettingControl354.Visible = False
        SettingControl355.Visible = False
        SettingControl356.Visible = False
        SettingControl357.Visible = False
        SettingControl358.Visible = False
        SettingControl359.Visible = False
        SettingControl360.Visible = False
        SettingControl361.Visible = False
        SettingControl362.Visible = False
        SettingControl363.Visible = False
        SettingControl364.Visible = False
        SettingControl365.Visible = False
        SettingControl366.Visible = False
        SettingControl367.Visible = False
        SettingControl368.Visible = False
        SettingControl369.Visible = False
        SettingControl370.Visible = False
        SettingControl371.Visible = False
        SettingControl372.Visible = False
        SettingControl373.Visible = False
        SettingControl374.Visible = False
        SettingControl375.Visible = False
        SettingControl376.Visible = False
        SettingControl377.Visible = False
        SettingControl378.Visible = False
        SettingControl379.Visible = False
        SettingControl380.Visible = False
        SettingControl381.Visible = False
        SettingControl382.Visible = False
        SettingControl383.Visible = False
        SettingControl384.Visible = False
        SettingControl385.Visible = False
        SettingControl386.Visible = False
        SettingControl387.Visible = False
        ' 388-395 is the second run of eight shown controls. After it, only one shown run remains,
        ' at 421-429.
        SettingControl388.Visible = True
        SettingControl389.Visible = True
        SettingControl390.Visible = True
        SettingControl391.Visible = True
        SettingControl392.Visible = True
        SettingControl393.Visible = True
        SettingControl394.Visible = True
        SettingControl395.Visible = True
        ' 396 through 420 are hidden, 25 controls.
        SettingControl396.Visible = False
        SettingControl397.Visible = False
        SettingControl398.Visible = False
        SettingControl399.Visible = False
        SettingControl400.Visible = False
        SettingControl401.Visible = False
        SettingControl402.Visible = False
        SettingControl403.Visible = False
        SettingControl404.Visible = False
        SettingControl405.Visible = False
        SettingControl406.Visible = False
        SettingControl407.Visible = False
        SettingControl408.Visible = False
        SettingControl409.Visible = False
        SettingControl410.Visible = False
        SettingControl411.Visible = False
        SettingControl412.Visible = False
        SettingControl413.Visible = False
        SettingControl414.Visible = False
        SettingControl415.Visible = False
        SettingControl416.Visible = False
        SettingControl417.Visible = False
        SettingControl418.Visible = False
        SettingControl419.Visible = False
        SettingControl420.Visible = False
        ' 421-429, nine controls, is the last shown run. From 430 to the end, every control is
        ' hidden, so the final 21 numbers never appear for a standard user.
        SettingControl421.Visible = True
        SettingControl422.Visible = True
        SettingControl423.Visible = True
        SettingControl424.Visible = True
        SettingControl425.Visible = True
        SettingControl426.Visible = True
        SettingControl427.Visible = True
        SettingControl428.Visible = True
        SettingControl429.Visible = True
        ' The closing hidden run, 430-450, is 21 controls. Adding it to the other hidden counts
        ' gives 377 hidden, and 377 plus the 73 shown controls makes all 450.
        SettingControl430.Visible = False
        SettingControl431.Visible = False
        SettingControl432.Visible = False
        SettingControl433.Visible = False
        SettingControl434.Visible = False
        SettingControl435.Visible = False
        SettingControl436.Visible = False
        SettingControl437.Visible = False
        SettingControl438.Visible = False
        SettingControl439.Visible = False
        SettingControl440.Visible = False
        SettingControl441.Visible = False
        SettingControl442.Visible = False
        SettingControl443.Visible = False
        SettingControl444.Visible = False
        SettingControl445.Visible = False
        SettingControl446.Visible = False
        SettingControl447.Visible = False
        SettingControl448.Visible = False
        ' No numbered control after 429 is shown. Showing one of these to a standard user means
        ' changing only its own line to True, with no other line affected.
        SettingControl449.Visible = False
        ' This is the last numbered control set here. A control added beyond 450 is not touched
        ' and keeps the state it had before this method ran.
        SettingControl450.Visible = False

    End Sub
#End Region

End Class
