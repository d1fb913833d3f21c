' Sets the main form's buttons and panels to one fixed layout, chosen by the driver type of the
' current profile. In demo mode it leaves the whole job to CleanButtons and stops. Otherwise it
' calls EnableDisconnectButtons and then gives a constant Enabled or Visible value to a long run
' of controls, each reached through a parameterless accessor. Apart from the demo test and those
' two helpers, every value is a literal, so the resulting layout never depends on other state.
' Because these assignments come after EnableDisconnectButtons, any control touched by both ends
' with the value written here, which makes the call order matter when either part is edited.
Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

    '----------------------------------------------------------------------------
    '/// <summary>
    '/// Disabilita i pulsanti per i vari metodi
    '/// </summary>
    '----------------------------------------------------------------------------
    Private Sub DesableButtons()
        ' The demo test comes first, so in demo mode none of the assignments below run and the
        ' form shows exactly what CleanButtons leaves. A control added lower in this method
        ' therefore has no effect in demo mode unless CleanButtons also handles it. The driver
        ' type is read from AppGlobals.profilo on every call, so calling again after the profile
        ' changes can take the other branch.
        If AppGlobals.profilo.iDriver = ProfileTypes.DriverType.Demo Then                                  'se demo modo esco subito
            CleanButtons()
            ' Exit Sub also skips EnableDisconnectButtons. In demo mode the disconnect-related
            ' controls keep whatever CleanButtons gives them, or whatever they had before if it
            ' does not touch them.
            Exit Sub
        End If

        ' EnableDisconnectButtons runs before every constant assignment below. If it sets Visible
        ' or Enabled on a control that this method also lists, the later line here overrides it. A
        ' state chosen by that helper survives only on controls this method leaves unlisted.
        EnableDisconnectButtons()

        ' Only these four controls get Enabled set; every other line in the method sets Visible
        ' only. A control shown here keeps whatever Enabled value it had before the call, so it
        ' may be visible but not clickable. A control that must be usable after this runs needs
        ' its own Enabled line like these.
        CameraSelectButton().Enabled = True                                                  'selezione camera
        InfoButton().Enabled = True                                                          'INFO -> camera connesse a dispositivo
        SettingsButton().Enabled = True                                                      'impostazioni
        HelpButton().Enabled = True                                                          'help
        'MODIFICA&MODIFICA PASSWORD->invisibile
        EditButton().Visible = False                                                         'modifica
        ' EditButton and EditPasswordButton are hidden rather than disabled, so their Enabled
        ' value is left as it was. That value takes effect again as soon as other code makes them
        ' visible.
        EditPasswordButton().Visible = False                                                 'modifica password
        '----------------------------------------------
        'GENERALE
        '-> Indietro & avanti
        GuideBackButton().Visible = False                                                    'indietro guida
        ' The guide back and next pair, the stop-calibration button and the auto-setup button are
        ' all hidden together. After this call, none of the guided steps can be driven from the
        ' form until other code shows these buttons again.
        GuideNextButton().Visible = False                                                    'avanti guida
        StopCalibrationButton().Visible = False                                              'ferma calibrazione
        AutoSetupButton().Visible = False                                                    'AUTO setup
        '-> Icone Riquadro
        GreaterButton().Visible = False                                                      'maggiore
        ' The four box icons (greater, less, smaller box, larger box) are all hidden as one group,
        ' so none of them is visible after the call.
        LessButton().Visible = False                                                         'minore
        SmallerBoxButton().Visible = False                                                   'riquadro minore
        LargerBoxButton().Visible = False                                                    'riquadro maggiore
        '================================================================================================================
        LocationButton().Visible = True                                                      'localizzazione
        ' From here the values mix True and False within one section. LocationButton,
        ' PositionButton and SimbadButton stay visible, while snap, check, advanced, filters and
        ' both calibration buttons are hidden, which gives three shown against six hidden in this
        ' block.
        SnapButton().Visible = False                                                         'snap
        CheckButton().Visible = False                                                        'check
        AdvancedButton().Visible = False                                                     'avanzate
        'FILTER WHEEL-non gestita attualmente
        FiltersButton().Visible = False                                                      'filtri
        CalibrateFlatButton().Visible = False                                                'calibra flat
        CancelCalibrationButton().Visible = False                                            'annulla calibrazione
        PositionButton().Visible = True                                                      'posizione
        SimbadButton().Visible = True                                                        'simbad
        '************************************************************************
        'SEZIONI DATA/TIME-CALENDAR-SYSTEM-FOCUSER
        'data/time
        ReadFromSystemButton().Visible = False                                               'leggi da sistema
        'calendar
        CalendarCancelButton().Visible = True                                                'annulla
        ' In the calendar section the cancel and schedule buttons are shown while CalendarControl1
        ' is hidden. The focuser section below follows the same pattern with CalendarControl2, so
        ' both calendar controls end hidden even though the buttons around them are visible.
        CalendarScheduleButton().Visible = True                                              'pianifica
        CalendarControl1().Visible = False
        'focuser
        MoveFocuserButton().Visible = True                                                   'sposta focuser
        AddValueButton().Visible = True                                                      'aggiungi valore
        CalendarControl2().Visible = False
        'b_t
        SendEventsButton().Visible = True                                                    'invia eventi
        ' BtCheckBox is shown next to SendEventsButton, while LogbookButton in the same group is
        ' hidden.
        BtCheckBox().Visible = True
        LogbookButton().Visible = False                                                      'logbook
        'gps->not controlled
        GpsUpdateButton().Visible = True                                                     'aggiorna
        ' In the GPS group, update, sync and copy are shown and only the sync-at variant is
        ' hidden. Three of the four GPS buttons end visible.
        GpsSyncButton().Visible = True                                                       'sincronizza
        GpsSyncAtButton().Visible = False                                                    'sincronizza@
        GpsCopyButton().Visible = True                                                       'copy to clipboard
        'ice-not controlled
        IceOpenButton().Visible = True                                                       'apri
        IceCloseButton().Visible = False                                                     'chiudi
        ' Open, connect and disconnect in the ICE group are all left visible at once, while close
        ' and save are hidden. Both halves of the connect/disconnect pair therefore appear
        ' together; which one may be pressed is not decided here, since Enabled is untouched.
        IceConnectButton().Visible = True                                                    'connetti
        IceDisconnectButton().Visible = True                                                 'disconnetti
        IceSaveButton().Visible = False                                                      'salva
        '--------------------------------------------------------------
        'OBSERVING
        SearchButton().Visible = True                                                        'cerca
        ' Search and select are shown for observing, while the send-to button next to them is
        ' hidden.
        SelectButton().Visible = True                                                        'seleziona
        SendToDxButton().Visible = False                                                     'invia a DX
        '-----------------------------------------------------------
        '-BLINK__________:POSITIONS
        BlinkPositions1().Visible = False
        ' Most Blink groups in this stretch are hidden completely: positions 1 to 2, image size 1
        ' to 3, focuser 1 to 4, camera 1 to 6, filter wheel 1 to 4 and B_T 1 to 5. That is
        ' 2+3+4+6+4+5, or 24 controls, all with Visible set to False.
        BlinkPositions2().Visible = False
        '-BLINK__________:IMAGE SIZE
        BlinkImageSize1().Visible = False
        BlinkImageSize2().Visible = False
        BlinkImageSize3().Visible = False
        '-BLINK__________:FOCUSER
        BlinkFocuser1().Visible = False
        BlinkFocuser2().Visible = False
        BlinkFocuser3().Visible = False
        BlinkFocuser4().Visible = False
        '-BLINK__________:CAMERA
        BlinkCamera1().Visible = False
        BlinkCamera2().Visible = False
        BlinkCamera3().Visible = False
        BlinkCamera4().Visible = False
        BlinkCamera5().Visible = False
        BlinkCamera6().Visible = False
        '-BLINK_______:FILTER WHEEL
        BlinkFilterWheel1().Visible = False
        BlinkFilterWheel2().Visible = False
        BlinkFilterWheel3().Visible = False
        BlinkFilterWheel4().Visible = False
        '-BLINK__________:B_T
        BlinkBt1().Visible = False
        BlinkBt2().Visible = False
        BlinkBt3().Visible = False
        BlinkBt4().Visible = False
        BlinkBt5().Visible = False
        '-BLINK__________:GPS
        BlinkGps1().Visible = True                                                           'aggiorna posizione
        ' Four of the six GPS blink controls are shown (numbers 1, 2, 4 and 5), while 3 and 6 are
        ' hidden. The notes give 5 and 6 the same label, so the number in the accessor name, not
        ' the label, decides which of them is visible.
        BlinkGps2().Visible = True                                                           '(flag per) sblocca sincronizza
        BlinkGps3().Visible = False                                                          'sezione aggiorna ora
        BlinkGps4().Visible = True                                                           '(flag per) sblocca sincronizza
        BlinkGps5().Visible = True                                                           'annulla->aggiorna posizione
        BlinkGps6().Visible = False                                                          'annulla->aggiorna posizione
        '-BLINK__________:CAPTURING CAMERA
        BlinkCapturing1().Visible = True                                                     'intervallo (cattura)
        ' Capturing 1 and 2 are shown and capturing 3 is hidden.
        BlinkCapturing2().Visible = True                                                     'visualizza in processing
        BlinkCapturing3().Visible = False
        '-BLINK__________:MOUNT
        BlinkMount1().Visible = True                                                         'slewing
        ' The mount, dome and ICE blink groups share one shape: items 1 and 2 are shown and item 3
        ' is hidden. After the call, six of their nine controls are visible.
        BlinkMount2().Visible = True                                                         'park
        BlinkMount3().Visible = False                                                        'unpark
        '-BLINK__________:DOME
        BlinkDome1().Visible = True                                                          'goto
        BlinkDome2().Visible = True                                                          'gira con cielo
        BlinkDome3().Visible = False                                                         'goto
        '-BLINK__________:ICE
        BlinkIce1().Visible = True                                                           'slewing
        BlinkIce2().Visible = True                                                           'park
        BlinkIce3().Visible = False                                                          'unpark
        'BLINK__________:GUIDING
        BlinkGuiding1().Visible = True                                                       'modifica direzione->abilitato per il satellite
        ' Both guiding blink controls are shown, whichever direction mode their notes describe,
        ' because each gets a literal True.
        BlinkGuiding2().Visible = True                                                       'modifica direzione->disabilitato
        '-BLINK__________:PLATE SOLVING
        BlinkPlateSolving1().Visible = False
        ' In plate solving, the first blink control is hidden and the second is shown.
        ' BlinkSnapLoopStack1 after it is shown as well.
        BlinkPlateSolving2().Visible = True
        '-BLINK__________:SNAP_LOOP_STACK OPTIONS
        BlinkSnapLoopStack1().Visible = True                                                 '(riferimento all'evento e NON all'esistenza)
        'BLINK BOX CAPTURING_QUALITY INDICATORS
        BlinkQuality1().Visible = False
        ' From the quality box through the status box, every control is hidden: four quality,
        ' seven capturing-time, four direction and two status indicators, 17 in total.
        BlinkQuality2().Visible = False
        BlinkQuality3().Visible = False
        BlinkQuality4().Visible = False
        '-BLINK__________:CAPTURING TIME
        BlinkCapturingTime1().Visible = False
        BlinkCapturingTime2().Visible = False
        BlinkCapturingTime3().Visible = False
        BlinkCapturingTime4().Visible = False
        BlinkCapturingTime5().Visible = False
        BlinkCapturingTime6().Visible = False
        BlinkCapturingTime7().Visible = False
        'BLINK BOX MODIFIED_DIRECTION INDICATOR
        BlinkDirection1().Visible = False
        BlinkDirection2().Visible = False
        BlinkDirection3().Visible = False
        BlinkDirection4().Visible = False
        'BLINK BOX STATUS INDICATORS
        BlinkStatus1().Visible = False
        BlinkStatus2().Visible = False
        '####################################################################
        'LOOP
        LoopPauseButton().Visible = True                                                     'pausa
        ' Pause and resume are both made visible for loop, then for single, then for plate
        ' solving, so each pair appears at once. Which of the two the user may press is left to
        ' other code, since Enabled is not set here. LastOpenButton between them is also shown.
        LoopResumeButton().Visible = True                                                    'riprendi
        'SINGLE
        SinglePauseButton().Visible = True                                                   'pausa
        SingleResumeButton().Visible = True                                                  'riprendi
        'ultima open
        LastOpenButton().Visible = True
        'PLATE SOLVING
        PlateSolvingPauseButton().Visible = True                                             'pausa
        PlateSolvingResumeButton().Visible = True                                            'riprendi
        '#############################
        '-BLINK__________:WEATHER
        WeatherOpenButton().Visible = True                                                   'apri
        ' Weather open and close are both shown, like the three camera copy buttons below.
        WeatherCloseButton().Visible = True                                                  'chiudi
        '-BLINK__________:CAMERA
        CameraCopyButton1().Visible = True                                                   'copy to clip board
        CameraCopyButton2().Visible = True                                                   'copy to clip board
        CameraCopyButton3().Visible = True                                                   'copy to clip board
        '-BLINK__________:FILTER WHEEL
        FilterWheelStopButton().Visible = True                                               'stop
        FilterWheelAbortButton().Visible = True                                              'interrompi
        ' Stop, abort and close for the filter wheel are all shown.
        FilterWheelCloseButton().Visible = True                                              'chiudi
        '-BLINK__________:focuser
        FocuserOpenButton().Visible = True                                                   'semplice sposta focuser su apri
        ' Focuser open is shown and focuser close is hidden, so only one of the two focuser
        ' shortcut buttons is visible.
        FocuserCloseButton().Visible = False                                                 'semplice sposta focuser su chiudi
        'blink left_right
        BlinkLeftRight1().Visible = False
        ' Left/right, starting, camera close and resolution blink controls are all hidden:
        ' 2+1+3+6, or 12 controls.
        BlinkLeftRight2().Visible = False
        'BLINK_BOX__STARTING
        BlinkStarting1().Visible = False
        '-BLINK__________:CAM_CHIUDI
        BlinkCameraClose1().Visible = False
        BlinkCameraClose2().Visible = False
        BlinkCameraClose3().Visible = False
        'BLINK BOX resolution
        BlinkResolution1().Visible = False
        BlinkResolution2().Visible = False
        BlinkResolution3().Visible = False
        BlinkResolution4().Visible = False
        BlinkResolution5().Visible = False
        ' BlinkBt6 further down is set apart from BlinkBt1 to BlinkBt5 above. Like them it is
        ' hidden, so all six B_T blink controls end hidden.
        BlinkResolution6().Visible = False
        '-BLINK__________:B_T
        BlinkBt6().Visible = False
        '-BLINK__________:THE IMAGE RESOLUTION BOX(BINNING)
        BlinkBinning1().Visible = False
        '-BLINK__________:GOTO_SLEWING_CORRECTION_OPTIONS
        BlinkGotoCorrection1().Visible = False
        ' The two goto-correction controls are hidden, and so are the single noise-filter,
        ' noise-reduction and output-format controls after them.
        BlinkGotoCorrection2().Visible = False
        '-BLINK__________:CALIBRATION_CMOS_NOISE_FILTER_OPTIONS
        BlinkNoiseFilter1().Visible = False
        '-BLINK__________:NOISE_IMAGE_REDUCTION_FILTER
        BlinkNoiseReduction1().Visible = False
        '-BLINK__________:OUTPUT_FORMAT_OPTIONS
        BlinkOutputFormat1().Visible = False
        '-BLINK BOX__GUIDING
        BlinkGuidingBox1().Visible = False
        ' The guiding box (six controls), plate-solving box (four) and weather box (two) are all
        ' hidden, 12 controls in total.
        BlinkGuidingBox2().Visible = False
        BlinkGuidingBox3().Visible = False
        BlinkGuidingBox4().Visible = False
        BlinkGuidingBox5().Visible = False
        BlinkGuidingBox6().Visible = False
        '-BLINK BOX__PLATE_SOLVING
        BlinkPlateSolvingBox1().Visible = False
        BlinkPlateSolvingBox2().Visible = False
        BlinkPlateSolvingBox3().Visible = False
        BlinkPlateSolvingBox4().Visible = False
        '-BLINK BOX__WEATHER
        BlinkWeatherBox1().Visible = False
        BlinkWeatherBox2().Visible = False
        '==================================================
        'VIEWING PICTURES SECTION
        RemoveFiltersButton().Visible = True                                                 'togli filtri
        ' RemoveFiltersButton and ViewerCancelButton are shown. ViewerControl1 to ViewerControl310
        ' then follow in number order, in alternating runs of hidden and shown. Of the 310, 137
        ' end visible and 173 hidden.
        ViewerCancelButton().Visible = True                                                  'annulla
        ViewerControl1().Visible = False
        ViewerControl2().Visible = False
        ViewerControl3().Visible = False
        ViewerControl4().Visible = False
        ViewerControl5().Visible = False
        ViewerControl6().Visible = False
        ViewerControl7().Visible = False
        ViewerControl8().Visible = False
        ViewerControl9().Visible = False
        ViewerControl10().Visible = False
        ' ViewerControl11 to ViewerControl26 are shown, a run of 16 after the ten hidden ones
        ' before it. Changing a run's boundary is how the viewer layout shifts: setting
        ' ViewerControl26 to False, for example, shrinks this run to 15 and raises the hidden
        ' total from 173 to 174.
        ViewerControl11().Visible = True
        ViewerControl12().Visible = True
        ViewerControl13().Visible = True
        ViewerControl14().Visible = True
        ViewerControl15().Visible = True
        ViewerControl16().Visible = True
        ViewerControl17().Visible = True
        ViewerControl18().Visible = True
        ViewerControl19().Visible = True
        ViewerControl20().Visible = True
        ViewerControl21().Visible = True
        ViewerControl22().Visible = True
        ViewerControl23().Visible = True
        ViewerControl24().Visible = True
        ViewerControl25().Visible = True
        ViewerControl26().Visible = True
        ' ViewerControl27 to ViewerControl38 are hidden, a run of 12.
        ViewerControl27().Visible = False
        ViewerControl28().Visible = False
        ViewerControl29().Visible = False
        ViewerControl30().Visible = False
        ViewerControl31().Visible = False
        ViewerControl32().Visible = False
        ViewerControl33().Visible = False
        ViewerControl34().Visible = False
        ViewerControl35().Visible = False
        ViewerControl36().Visible = False
        ViewerControl37().Visible = False
        ViewerControl38().Visible = False
        ' ViewerControl39 to ViewerControl73 are shown, a run of 35 and the second-longest visible
        ' run in the section.
        ViewerControl39().Visible = True
        ViewerControl40().Visible = True
        ViewerControl41().Visible = True
        ViewerControl42().Visible = True
        ViewerControl43().Visible = True
        ViewerControl44().Visible = True
        ViewerControl45().Visible = True
        ViewerControl46().Visible = True
        ViewerControl47().Visible = True
        ViewerControl48().Visible = True
        ViewerControl49().Visible = True
        ViewerControl50().Visible = True
        ViewerControl51().Visible = True
        ViewerControl52().Visible = True
        ViewerControl53().Visible = True
        ViewerControl54().Visible = True
        ViewerControl55().Visible = True
        ViewerControl56().Visible = True
        ViewerControl57().Visible = True
        ViewerControl58().Visible = True
        ViewerControl59().Visible = True
        ViewerControl60().Visible = True
        ViewerControl61().Visible = True
        ViewerControl62().Visible = True
        ViewerControl63().Visible = True
        ViewerControl64().Visible = True
        ViewerControl65().Visible = True
        ViewerControl66().Visible = True
        ViewerControl67().Visible = True
        ViewerControl68().Visible = True
        ViewerControl69().Visible = True
        ViewerControl70().Visible = True
        ViewerControl71().Visible = True
        ViewerControl72().Visible = True
        ViewerControl73().Visible = True
        ' ViewerControl74 to ViewerControl121 are hidden. At 48 controls, this is the longest run
        ' of either kind.
        ViewerControl74().Visible = False
        ViewerControl75().Visible = False
        ViewerControl76().Visible = False
        ViewerControl77().Visible = False
        ViewerControl78().Visible = False
        ViewerControl79().Visible = False
        ViewerControl80().Visible = False
        ViewerControl81().Visible = False
        ViewerControl82().Visible = False
        ViewerControl83().Visible = False
        ViewerControl84().Visible = False
        ViewerControl85().Visible = False
        ViewerControl86().Visible = False
        ViewerControl87().Visible = False
        ViewerControl88().Visible = False
        ViewerControl89().Visible = False
        ViewerControl90().Visible = False
        ViewerControl91().Visible = False
        ViewerControl92().Visible = False
        ViewerControl93().Visible = False
        ViewerControl94().Visible = False
        ViewerControl95().Visible = False
        ViewerControl96().Visible = False
        ViewerControl97().Visible = False
        ViewerControl98().Visible = False
        ViewerControl99().Visible = False
        ViewerControl100().Visible = False
        ViewerControl101().Visible = False
        ViewerControl102().Visible = False
        ViewerControl103().Visible = False
        ViewerControl104().Visible = False
        ViewerControl105().Visible = False
        ViewerControl106().Visible = False
        ViewerControl107().Visible = False
        ViewerControl108().Visible = False
        ViewerControl109().Visible = False
        ViewerControl110().Visible = False
        ViewerControl111().Visible = False
        ViewerControl112().Visible = False
        ViewerControl113().Visible = False
        ViewerControl114().Visible = False
        ViewerControl115().Visible = False
        ViewerControl116().Visible = False
        ViewerControl117().Visible = False
        ViewerControl118().Visible = False
        ViewerControl119().Visible = False
        ViewerControl120().Visible = False
        ViewerControl121().Visible = False
        ' ViewerControl122 to ViewerControl139 are shown, a run of 18.
        ViewerControl122().Visible = True
        ViewerControl123().Visible = True
        ViewerControl124().Visible = True
        ViewerControl125().Visible = True
        ViewerControl126().Visible = True
        ViewerControl127().Visible = True
        ViewerControl128().Visible = True
        ViewerControl129().Visible = True
        ViewerControl130().Visible = True
        ViewerControl131().Visible = True
        ViewerControl132().Visible = True
        ViewerControl133().Visible = True
        ViewerControl134().Visible = True
        ViewerControl135().Visible = True
        ViewerControl136().Visible = True
        ViewerControl137().Visible = True
        ViewerControl138().Visible = True
        ViewerControl139().Visible = True
        ' ViewerControl140 to ViewerControl155 are hidden, a run of 16.
        ViewerControl140().Visible = False
        ViewerControl141().Visible = False
        ViewerControl142().Visible = False
        ViewerControl143().Visible = False
        ViewerControl144().Visible = False
        ViewerControl145().Visible = False
        ViewerControl146().Visible = False
        ViewerControl147().Visible = False
        ViewerControl148().Visible = False
        ViewerControl149().Visible = False
        ViewerControl150().Visible = False
        ViewerControl151().Visible = False
        ViewerControl152().Visible = False
        ViewerControl153().Visible = False
        ViewerControl154().Visible = False
        ViewerControl155().Visible = False
        ' ViewerControl156 to ViewerControl172 are shown, a run of 17.
        ViewerControl156().Visible = True
        ViewerControl157().Visible = True
        ViewerControl158().Visible = True
        ViewerControl159().Visible = True
        ViewerControl160().Visible = True
        ViewerControl161().Visible = True
        ViewerControl162().Visible = True
        ViewerControl163().Visible = True
        ViewerControl164().Visible = True
        ViewerControl165().Visible = True
        ViewerControl166().Visible = True
        ViewerControl167().Visible = True
        ViewerControl168().Visible = True
        ViewerControl169().Visible = True
        ViewerControl170().Visible = True
        ViewerControl171().Visible = True
        ViewerControl172().Visible = True
        ' ViewerControl173 to ViewerControl204 are hidden, a run of 32.
        ViewerControl173().Visible = False
        ViewerControl174().Visible = False
        ViewerControl175().Visible = False
        ViewerControl176().Visible = False
        ViewerControl177().Visible = False
        ViewerControl178().Visible = False
        ViewerControl179().Visible = False
        ViewerControl180().Visible = False
        ViewerControl181().Visible = False
        ViewerControl182().Visible = False
        ViewerControl183().Visible = False
        ViewerControl184().Visible = False
        ViewerControl185().Visible = False
        ViewerControl186().Visible = False
        ViewerControl187().Visible = False
        ViewerControl188().Visible = False
        ViewerControl189().Visible = False
        ViewerControl190().Visible = False
        ViewerControl191().Visible = False
        ViewerControl192().Visible = False
        ViewerControl193().Visible = False
        ViewerControl194().Visible = False
        ViewerControl195().Visible = False
        ViewerControl196().Visible = False
        ViewerControl197().Visible = False
        ViewerControl198().Visible = False
        ViewerControl199().Visible = False
        ViewerControl200().Visible = False
        ViewerControl201().Visible = False
        ViewerControl202().Visible = False
        ViewerControl203().Visible = False
        ViewerControl204().Visible = False
        ' ViewerControl205 to ViewerControl212 are shown, a run of 8 and the shortest visible run
        ' in the section.
        ViewerControl205().Visible = True
        ViewerControl206().Visible = True
        ViewerControl207().Visible = True
        ViewerControl208().Visible = True
        ViewerControl209().Visible = True
        ViewerControl210().Visible = True
        ViewerControl211().Visible = True
        ViewerControl212().Visible = True
        ' ViewerControl213 to ViewerControl237 are hidden, a run of 25.
        ViewerControl213().Visible = False
        ViewerControl214().Visible = False
        ViewerControl215().Visible = False
        ViewerControl216().Visible = False
        ViewerControl217().Visible = False
        ViewerControl218().Visible = False
        ViewerControl219().Visible = False
        ViewerControl220().Visible = False
        ViewerControl221().Visible = False
        ViewerControl222().Visible = False
        ViewerControl223().Visible = False
        ViewerControl224().Visible = False
        ViewerControl225().Visible = False
        ViewerControl226().Visible = False
        ViewerControl227().Visible = False
        ViewerControl228().Visible = False
        ViewerControl229().Visible = False
        ViewerControl230().Visible = False
        ViewerControl231().Visible = False
        ViewerControl232().Visible = False
        ViewerControl233().Visible = False
        ViewerControl234().Visible = False
        ViewerControl235().Visible = False
        ViewerControl236().Visible = False
        ViewerControl237().Visible = False
        ' ViewerControl238 to ViewerControl280 are shown. This run of 43 is the longest visible
        ' one; adding it to 16, 35, 18, 17 and 8 gives the 137 visible viewer controls.
        ViewerControl238().Visible = True
        ViewerControl239().Visible = True
        ViewerControl240().Visible = True
        ViewerControl241().Visible = True
        ViewerControl242().Visible = True
        ViewerControl243().Visible = True
        ViewerControl244().Visible = True
        ViewerControl245().Visible = True
        ViewerControl246().Visible = True
        ViewerControl247().Visible = True
        ViewerControl248().Visible = True
        ViewerControl249().Visible = True
        ViewerControl250().Visible = True
        ViewerControl251().Visible = True
        ViewerControl252().Visible = True
        ViewerControl253().Visible = True
        ViewerControl254().Visible = True
        ViewerControl255().Visible = True
        ViewerControl256().Visible = True
        ViewerControl257().Visible = True
        ViewerControl258().Visible = True
        ViewerControl259().Visible = True
        ViewerControl260().Visible = True
        ViewerControl261().Visible = True
        ViewerControl262().Visible = True
        ViewerControl263().Visible = True
        ViewerControl264().Visible = True
        ViewerControl265().Visible = True
        ViewerControl266().Visible = True
        ViewerControl267().Visible = True
        ViewerControl268().Visible = True
        ViewerControl269().Visible = True
        ViewerControl270().Visible = True
        ViewerControl271().Visible = True
        ViewerControl272().Visible = True
        ViewerControl273().Visible = True
        ViewerControl274().Visible = True
        ViewerControl275().Visible = True
        ViewerControl276().Visible = True
        ViewerControl277().Visible = True
        ViewerControl278().Visible = True
        ViewerControl279().Visible = True
        ViewerControl280().Visible = True
        ' ViewerControl281 to ViewerControl310 are hidden, a final run of 30. Adding it to 10, 12,
        ' 48, 16, 32 and 25 gives the 173 hidden viewer controls.
        ViewerControl281().Visible = False
        ViewerControl282().Visible = False
        ViewerControl283().Visible = False
        ViewerControl284().Visible = False
        ViewerControl285().Visible = False
        ViewerControl286().Visible = False
        ViewerControl287().Visible = False
        ViewerControl288().Visible = False
        ViewerControl289().Visible = False
        ViewerControl290().Visible = False
        ViewerControl291().Visible = False
        ViewerControl292().Visible = False
        ViewerControl293().Visible = False
        ViewerControl294().Visible = False
        ViewerControl295().Visible = False
        ViewerControl296().Visible = False
        ViewerControl297().Visible = False
        ViewerControl298().Visible = False
        ViewerControl299().Visible = False
        ViewerControl300().Visible = False
        ViewerControl301().Visible = False
        ViewerControl302().Visible = False
        ViewerControl303().Visible = False
        ViewerControl304().Visible = False
        ViewerControl305().Visible = False
        ViewerControl306().Visible = False
        ViewerControl307().Visible = False
        ViewerControl308().Visible = False
        ViewerControl309().Visible = False
        ' ViewerControl310 is the last assignment. The method returns nothing and stores no flag,
        ' so its only effect is the Visible and Enabled values left on these controls.
        ViewerControl310().Visible = False
    End Sub
End Class
