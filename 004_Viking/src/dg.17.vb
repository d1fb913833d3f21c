' Puts the main form's panel into one fixed state. SpegniPannello hands off to SpegniPannelloDemo
' when F_AP.ol.adu equals ci.cj.Demo. Otherwise it calls LightingPagingOff and then writes
' hard-coded Enabled and Visible values onto a long run of L_ and C_ controls. Nothing here reads
' the controls' current state, so the result depends only on that one comparison and on what the
' two called routines do. The class is partial and inherits Form, so this method works on control
' fields that belong to the form. Any of those fields still Nothing when it runs would throw a
' NullReferenceException at its line.
Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

#Region " Local Callable Functions "
    ''' <summary>
    ''' Private, so only code inside FinestraPrincipale, in any of its partial parts, can call it.
    ''' It takes no arguments and returns nothing, and its whole effect is on control properties and
    ''' whatever SpegniPannelloDemo or LightingPagingOff change.
    ''' </summary>
    Private Sub SpegniPannello()

        ' This comparison alone picks the path. When F_AP.ol.adu holds ci.cj.Demo, control goes to
        ' SpegniPannelloDemo and none of the assignments below run. Any other value falls through
        ' to the full sequence.
        If F_AP.ol.adu = ci.cj.Demo Then

            SpegniPannelloDemo()
            ' Exit Sub is needed because the If has no Else. Without it, the demo path would
            ' continue into LightingPagingOff and every assignment below, overwriting what
            ' SpegniPannelloDemo set.
            Exit Sub

        End If

        ' Runs before any property is written here. So for any control that LightingPagingOff also
        ' touches, the literal assigned further down is the value that remains.
        LightingPagingOff()

        ' These four controls are enabled rather than shown or hidden. These are the only Enabled
        ' writes in the method, and nothing below sets Visible on these four, so their visibility
        ' stays as it was.
        C_HW_BP.Enabled = True
        C_SC_BP.Enabled = True
        C_SC_Acc.Enabled = True
        C_SC_Ign.Enabled = True
        ' From here on every line assigns a literal to Visible, so the final state is fixed
        ' whatever the panel showed before, and running the method twice gives the same result.
        ' Setting Visible to True on a control whose parent is hidden still leaves it off screen.
        L_BP.Visible = False
        L_Acc.Visible = False
        L_Ign.Visible = False
        L_Door.Visible = False
        L_CornerAlarm.Visible = False
        L_Vol.Visible = False
        L_Pan.Visible = False
        L_Close.Visible = False
        ' L_ON is the first label shown. Every label listed before it is hidden.
        L_ON.Visible = True
        L_Soft.Visible = False
        L_PTT.Visible = False
        L_Lights.Visible = False
        L_AMB_LEV.Visible = False
        L_Drive_Audio.Visible = False
        L_Gas_Oil_Alarm.Visible = False
        L_Track_Install.Visible = False
        L_CarAudioSrc_Camera.Visible = False
        ' L_Swing, L_Drive, L_Dark and L_mod1 stay shown, with only L_Off hidden among them.
        L_Swing.Visible = True
        L_Drive.Visible = True
        L_Off.Visible = False
        L_Dark.Visible = True
        L_mod1.Visible = True
        ' L_EmergAlarm is hidden while the four labels after it are shown. True and False do not
        ' follow the name groups, so when the off state changes each line has to be checked on its
        ' own.
        L_EmergAlarm.Visible = False
        L_VolMuteAlarm.Visible = True
        L_NavDay.Visible = True
        L_Display.Visible = False
        L_DetailsBank.Visible = True
        L_DoorDriver.Visible = True
        L_Ventil.Visible = False
        L_CornerCamera.Visible = False
        L_Fog.Visible = False
        L_Parksensor.Visible = False
        L_DoorPass.Visible = False
        ' The line continuation only splits this assignment in two; it hides L_Doors like its
        ' neighbours.
        L_Doors. _
         Visible = False
        L_Kit.Visible = False
        ' L_Olhar and L_Sigal are shown, as are L_UpDown_Roof and L_CarAudioSrc_Kit a little
        ' further down. The labels around them are hidden.
        L_Olhar.Visible = True
        L_Sigal.Visible = True
        L_KLPower.Visible = False
        L_UpDown_Roof.Visible = True
        L_CarAudioSrc_Kit.Visible = True
        L_Int_Air.Visible = False
        L_Faruto_Down.Visible = False
        L_Park_Assist.Visible = False
        L_ProlLayght.Visible = False
        L_FrontAlarm.Visible = False
        L_Roof_open.Visible = False
        L_Footman.Visible = False
        L_DashBoardAlarm.Visible = False
        L_ShortBeam.Visible = False
        L_Retro_Alarm.Visible = False
        L_Acoustic_Sensor.Visible = False
        L_Music.Visible = False
        L_RisLi.Visible = False
        L_ElWin.Visible = False
        L_Vol_HGK.Visible = False
        L_Pan_HGK.Visible = False
        L_opcl_HGK.Visible = False
        L_ON_HGK.Visible = False
        L_Door_HGK.Visible = False
        L_TelMot.Visible = False
        L_Gl.Visible = False
        L_Sedili.Visible = False
        L_Elettropom.Visible = False
        L_tast.Visible = False
        L_Air_Temp.Visible = False
        L_Air_sink.Visible = False
        L_Dl_Amb.Visible = False
        L_Rec_Dl_Amb.Visible = False
        L_GL_HGK.Visible = False
        L_SixthSense.Visible = False
        L_DriverControl.Visible = False
        L_Vent_Front.Visible = False
        L_Wash_Front.Visible = False
        ' From L_up down to L_SW_Center every label is hidden, with no exception in the block.
        L_up.Visible = False
        L_stop.Visible = False
        L_down.Visible = False
        L_Pwr_Sub.Visible = False
        L_Mute.Visible = False
        L_Pwr_Bass.Visible = False
        L_Sub_Gain.Visible = False
        L_Bass_Lev.Visible = False
        L_Treble.Visible = False
        L_VSF.Visible = False
        L_Mid_Bass.Visible = False
        L_EQ.Visible = False
        L_Scale_Inf.Visible = False
        L_Loudness.Visible = False
        L_Scale_Sup.Visible = False
        L_SW_1234.Visible = False
        L_Balance.Visible = False
        L_SW_1234_HGK.Visible = False
        L_Bas_Sup_3.Visible = False
        L_Bas_Sup_5.Visible = False
        L_Bas_Sup_8.Visible = False
        L_Bas_Sup_7.Visible = False
        L_Bas_Sup_4.Visible = False
        L_Bas_Sup_6.Visible = False
        L_Bas_Sup_2.Visible = False
        L_Bas_Sup_1.Visible = False
        L_Bas_Inf_1.Visible = False
        L_Bas_Inf_2.Visible = False
        L_Bas_Inf_3.Visible = False
        L_Bas_Inf_4.Visible = False
        L_Bas_Inf_5.Visible = False
        L_Bas_Inf_6.Visible = False
        L_Bas_Inf_7.Visible = False
        L_Bas_Inf_8.Visible = False
        L_SW_Center.Visible = False
        ' The L_F labels split three ways. L_F12 to L_F32 here are hidden. L_F11, L_F26 to L_F30,
        ' L_F33 and L_F34 below are shown. L_F35 to L_F47 are hidden again.
        L_F12.Visible = False
        L_F13.Visible = False
        L_F14.Visible = False
        L_F15.Visible = False
        L_F16.Visible = False
        L_F19.Visible = False
        L_F21.Visible = False
        L_F22.Visible = False
        L_F23.Visible = False
        L_F24.Visible = False
        L_F25.Visible = False
        L_F31.Visible = False
        L_F32.Visible = False
        L_F11.Visible = True
        L_F26.Visible = True
        L_F27.Visible = True
        L_F28.Visible = True
        L_F29.Visible = True
        L_F30.Visible = True
        L_F33.Visible = True
        L_F34.Visible = True
        L_F35.Visible = False
        L_F36.Visible = False
        L_F37.Visible = False
        L_F38.Visible = False
        L_F39.Visible = False
        L_F40.Visible = False
        L_F41.Visible = False
        L_F42.Visible = False
        L_F43.Visible = False
        L_F44.Visible = False
        L_F45.Visible = False
        L_F46.Visible = False
        L_F47.Visible = False
        ' L_SX through L_HGK_Ent_Dwn_Left are hidden; the four L_HGK_ labels that follow are the
        ' exception.
        L_SX.Visible = False
        L_Dx.Visible = False
        L_VolUp.Visible = False
        L_VolDw.Visible = False
        L_down_2.Visible = False
        L_Stop_2.Visible = False
        L_Up_2.Visible = False
        L_Dwn_MP3.Visible = False
        L_Playlist_MP3.Visible = False
        L_Bass_MP3.Visible = False
        L_Mid_MP3.Visible = False
        L_Treb_MP3.Visible = False
        L_Fader_2.Visible = False
        L_Vol_GPS.Visible = False
        L_VSF_Key.Visible = False
        L_Bass1.Visible = False
        L_Ent_SD1_SD2.Visible = False
        L_HGK_Dwn_Right.Visible = False
        L_HGK_Ent_Dwn_Left.Visible = False
        ' These four L_HGK_ labels are shown, although the labels on both sides of them are
        ' hidden.
        L_HGK_Rew_Rew2.Visible = True
        L_HGK_Play_Pause.Visible = True
        L_HGK_Ff_Ff2.Visible = True
        L_HGK_Ener_Up_Right.Visible = True
        L_Treble1.Visible = False
        L_Mid_BassS1.Visible = False
        L_VSF1.Visible = False
        L_EQ1.Visible = False
        L_Loudness1.Visible = False
        L_Balance_HGK.Visible = False
        L_Bas_Sup1_1.Visible = False
        L_Bas_Sup_2_02.Visible = False
        L_Bas_Sup_3_03.Visible = False
        L_Bas_Sup_4_04.Visible = False
        L_Bas_Sup_5_05.Visible = False
        L_Bas_Sup_6_06.Visible = False
        L_Bas_Sup_7_07.Visible = False
        L_Bas_Sup_8_08.Visible = False
        L_SEEK_HGK.Visible = False
        L_SEEK.Visible = False
        L_Bas_Inf_1_09.Visible = False
        L_Bas_Inf_2_10.Visible = False
        L_Bas_Inf_3_11.Visible = False
        L_Bas_Inf_4_12.Visible = False
        L_Bas_Inf_5_13.Visible = False
        L_Bas_Inf_6_14.Visible = False
        L_Bas_Inf_7_15.Visible = False
        L_Bas_Inf_8_16.Visible = False
        L_REP_HGK.Visible = False
        L_F13_REP.Visible = False
        L_Mute_Alarm.Visible = False
        L_F15_Alarm.Visible = False
        ' From L_F16_Alarm through L_F34_Alarm every label is shown. This includes L_Autoset,
        ' L_Ent_SD1_SD2_HGK, L_Hand_Free and L_Alarm_F26, which sit among them. L_Mute_Alarm and
        ' L_F15_Alarm just above stay hidden.
        L_F16_Alarm.Visible = True
        L_Autoset.Visible = True
        L_F19_Alarm.Visible = True
        L_Ent_SD1_SD2_HGK.Visible = True
        L_F21_Alarm.Visible = True
        L_F22_Alarm.Visible = True
        L_F23_Alarm.Visible = True
        L_F24_Alarm.Visible = True
        L_F25_Alarm.Visible = True
        L_F31_Alarm.Visible = True
        L_F32_Alarm.Visible = True
        L_Hand_Free.Visible = True
        L_Alarm_F26.Visible = True
        L_F27_Alarm.Visible = True
        L_F28_Alarm.Visible = True
        L_F29_Alarm.Visible = True
        L_F30_Alarm.Visible = True
        L_F33_Alarm.Visible = True
        L_F34_Alarm.Visible = True
        ' L_F35_Alarm to L_F42_Alarm are hidden. L_F43_Alarm to L_F47_Alarm, and L_Sx_Alarm,
        ' L_Dx_Alarm and L_Up_Alarm after them, are shown.
        L_F35_Alarm.Visible = False
        L_F36_Alarm.Visible = False
        L_F37_Alarm.Visible = False
        L_F38_Alarm.Visible = False
        L_F39_Alarm.Visible = False
        L_F40_Alarm.Visible = False
        L_F41_Alarm.Visible = False
        L_F42_Alarm.Visible = False
        L_F43_Alarm.Visible = True
        L_F44_Alarm.Visible = True
        L_F45_Alarm.Visible = True
        L_F46_Alarm.Visible = True
        L_F47_Alarm.Visible = True
        L_Sx_Alarm.Visible = True
        L_Dx_Alarm.Visible = True
        L_Up_Alarm.Visible = True
        ' From L_VolUp_Alarm down through L_High_Key_HGK_Diagnose every label is hidden, except
        ' L_RDS_Key_Diagnose.
        L_VolUp_Alarm.Visible = False
        L_VolDw_Alarm.Visible = False
        L_down_2_Alarm.Visible = False
        L_Stop_2_Alarm.Visible = False
        L_Up_2_Alarm.Visible = False
        L_Dwn_MP3_Alarm.Visible = False
        L_Playlist_MP3_Alarm.Visible = False
        L_Bass_MP3_Alarm.Visible = False
        L_Mid_MP3_Alarm.Visible = False
        L_Treb_MP3_Alarm.Visible = False
        L_Fader_2_Alarm.Visible = False
        L_Vol_GPS_Alarm.Visible = False
        L_VSF_Key_Alarm.Visible = False
        L_Bass1_Alarm.Visible = False
        L_Ent_SD1_SD2_Alarm.Visible = False
        L_HGK_Dwn_Right_Alarm.Visible = False
        L_HGK_Ent_Dwn_Left_Alarm.Visible = False
        L_HGK_Rew_Rew2_Alarm.Visible = False
        L_HGK_Play_Pause_Alarm.Visible = False
        L_HGK_Ff_Ff2_Alarm.Visible = False
        L_HGK_Ener_Up_Right_Alarm.Visible = False
        L_Treble1_Alarm.Visible = False
        L_Mid_BassS1_Alarm.Visible = False
        L_VSF1_Alarm.Visible = False
        L_EQ1_Alarm.Visible = False
        L_Loudness1_Alarm.Visible = False
        L_Balance_Alarm.Visible = False
        L_Autoset_Alarm.Visible = False
        L_SEEK_Alarm.Visible = False
        L_SEEK_Alarm_HGK.Visible = False
        L_REP_Alarm.Visible = False
        L_REP_Alarm_HGK.Visible = False
        L_Mute_Diagnose.Visible = False
        L_Mute_Alarm_Diag.Visible = False
        L_Hand_Free_Alarm.Visible = False
        L_F19_Alarm_Diag.Visible = False
        L_Ent_SD1_SD2_Diagnose.Visible = False
        L_Bass1_Sup_Diagnose.Visible = False
        L_Treb1_Diagnose.Visible = False
        L_Mid1_Diagnose.Visible = False
        L_Vsf1_Diagnose.Visible = False
        L_Eq1_Diagnose.Visible = False
        L_Loudness1_Alarm_Diag.Visible = False
        L_Balance_Alarm_Diag.Visible = False
        L_SW_Center_Diagnose.Visible = False
        L_REP_Alarm_Diagnose.Visible = False
        L_Low_Key_Diagnose.Visible = False
        L_Stop_Key_HGK.Visible = False
        L_High_Key_Diagnose.Visible = False
        ' L_RDS_Key_Diagnose is shown while L_RDS_Key_HGK_Diagnose further down is hidden, so the
        ' two are set independently despite their similar names.
        L_RDS_Key_Diagnose.Visible = True
        L_SEEK_Key_Diagnose.Visible = False
        L_Vsf_Key_HGK_Diag.Visible = False
        L_Music_key_Diag.Visible = False
        L_Telephone_Hgk_Diag.Visible = False
        L_SX_HGK_Diag.Visible = False
        L_DX_HGK_Diag.Visible = False
        L_Key1_HGK_Diag.Visible = False
        L_Key2_HGK_Diag.Visible = False
        L_Key3_HGK_Diag.Visible = False
        L_Key4_HGK_Diag.Visible = False
        L_Key5_HGK_Diag.Visible = False
        L_Key6_HGK_Diag.Visible = False
        L_DriverControl_Diagnose.Visible = False
        L_Cap_NSA_Klima_Diagnose.Visible = False
        L_DISP_UP_Diagnose.Visible = False
        L_DISP_DX_Diagnose.Visible = False
        L_DISP_SX_Diagnose.Visible = False
        L_DISP_DOWN_Diagnose.Visible = False
        L_DISP_ENT_Diagnose.Visible = False
        L_CLimate_Recy_Diagnose.Visible = False
        L_Climate_Auto_Diagnose.Visible = False
        L_Klima_Alt_Diagnose.Visible = False
        L_DISP_Key_Diagnose.Visible = False
        L_RDS_Key_HGK_Diagnose.Visible = False
        L_Low_Key_HGK_Diagnose.Visible = False
        L_High_Key_HGK_Diagnose.Visible = False
        L_Tel_Lock_Unlock.Visible = False
        L_Gl_Dx.Visible = False
        L_GL_SX.Visible = False
        L_DX_DoorPass.Visible = False
        L_Sox_Nav.Visible = False
        L_Dx_Nav.Visible = False
        ' L_Gl_Up_Nav is the only label shown between L_Tel_Lock_Unlock and L_Mod_Cdc.
        L_Gl_Up_Nav.Visible = True
        L_GL_HGK_dw.Visible = False
        L_Solele.Visible = False
        L_Park_Press_Nav.Visible = False
        L_Z1.Visible = False
        L_VOL_CDV.Visible = False
        L_NAv_Re_Cl.Visible = False
        L_NAv_Dw_Seg.Visible = False
        L_Cd.Visible = False
        L_Lodness_Cdc.Visible = False
        L_MODE_Nav.Visible = False
        L_Slightly.Visible = False
        L_OK_Nav.Visible = False
        L_Dx_HGK.Visible = False
        L_Sx_HGK.Visible = False
        L_Music_Cdc.Visible = False
        L_Mod_Cdc.Visible = False
        ' The eight labels from L_Status_Key to L_Up_Cdc are shown. From L_Pres_Cdc through
        ' L_Dati_TV they are hidden again.
        L_Status_Key.Visible = True
        L_Tel_On_Off.Visible = True
        L_Screen_Clock.Visible = True
        L_Fg_Cdc.Visible = True
        L_Cir_Cdc.Visible = True
        L_Num_Cdc.Visible = True
        L_Memor_Cdc.Visible = True
        L_Up_Cdc.Visible = True
        L_Pres_Cdc.Visible = False
        L_Treble_Cdc.Visible = False
        L_Mid_Cdc.Visible = False
        L_Down_Cdc.Visible = False
        L_Mono_Cdc.Visible = False
        L_Info_Cdc.Visible = False
        L_Sub_Cdc.Visible = False
        L_Volume_CDC.Visible = False
        L_Telp_Cdc.Visible = False
        L_Cl_Go.Visible = False
        L_Volume.Visible = False
        L_Mode.Visible = False
        L_Stw_A.Visible = False
        L_Stw_B.Visible = False
        L_Stw_C.Visible = False
        L_Stw_Dx.Visible = False
        L_Stw_Dw_Sx.Visible = False
        L_Stw_Sx.Visible = False
        L_Stw_Up_Dx.Visible = False
        L_Blind_TV.Visible = False
        L_KL_30.Visible = False
        L_Mute_TV.Visible = False
        L_Vol_TV.Visible = False
        L_Dati_TV.Visible = False
        ' L_Volg_Sx_TV, L_Play_TV and L_Menu_TV are shown, while L_Blind_TV, L_Mute_TV, L_Vol_TV
        ' and L_Dati_TV just above are hidden.
        L_Volg_Sx_TV.Visible = True
        L_Play_TV.Visible = True
        L_Menu_TV.Visible = True
        L_Tas_Nav.Visible = False
        L_DX_Up_Nav.Visible = False
        L_Center_UP_Nav.Visible = False
        L_Y_HGK.Visible = False
        L_Dx_Dw_HGK.Visible = False
        L_STBY_HGK.Visible = False
        L_DX_On_Demand.Visible = False
        L_Esc_HGK.Visible = False
        L_Vc_On_Demand.Visible = False
        L_Euro1_Tel.Visible = False
        L_Memo_Tel.Visible = False
        L_Source_Tel.Visible = False
        L_Books_Tel.Visible = False
        L_Vol_Tel.Visible = False
        L_Esc_Tel.Visible = False
        L_Nav_Key_Ok_Nav.Visible = False
        L_Telp_NAv.Visible = False
        L_Nav_Key_Esc_Nav.Visible = False
        L_Info_Tel.Visible = False
        L_TMC_Tel.Visible = False
        ' The label list ends with six shown labels, L_Tel_TV through L_OK_Tv. The labels from
        ' L_Tas_Nav to L_TMC_Tel before them are hidden.
        L_Tel_TV.Visible = True
        L_Enter_TV.Visible = True
        L_APP_Route.Visible = True
        L_Pol_Up_TV.Visible = True
        L_Volg_Dx_TV.Visible = True
        L_OK_Tv.Visible = True
        ' The C_ controls here get Visible, not Enabled. Only these four are shown; every control
        ' from C_Mute_Audio to the end of the method is hidden.
        C_MP3_Diagnose.Visible = True
        C_HGK_Power_Diagnose.Visible = True
        C_Klaxon_Nav.Visible = True
        C_Front_Flash.Visible = True
        C_Mute_Audio.Visible = False
        C_SD3.Visible = False
        C_Int_Hgk.Visible = False
        C_STBY_Nav.Visible = False
        C_Up_Nav.Visible = False
        C_Speech.Visible = False
        C_Army_Nav.Visible = False
        C_Filter_Nav.Visible = False
        C_Info_Nav.Visible = False
        C_Volum_In_Nav.Visible = False
        C_Volum_Out_Nav.Visible = False
        C_Menu_Nav.Visible = False
        C_Left_Nav.Visible = False
        C_Right_Nav.Visible = False
        C_Down_Nav.Visible = False
        C_Fast.Visible = False
        C_Slow.Visible = False
        C_Cap_Nav.Visible = False
        C_Sector_Nav.Visible = False
        C_Zoom_Inc_Nav.Visible = False
        C_No_Adv_Traffic_NAV.Visible = False
        C_Zoom_Dec_Nav.Visible = False
        C_SX_Up_Nav.Visible = False
        C_Esc_Nav.Visible = False
        C_Tas_HGK.Visible = False
        C_DX_UP_Nav.Visible = False
        C_CENTER_UP_NAV.Visible = False
        C_HDD_Diagnose.Visible = False
        C_DX_Dw_HGK.Visible = False
        C_STBY_HGK.Visible = False
        C_Doorpass_Diag.Visible = False
        C_Check_Panel_Diagnose.Visible = False
        C_DX_On_Demand.Visible = False
        C_Central_Audio.Visible = False
        C_Esc_HGK.Visible = False
        C_VC_On_Demand.Visible = False
        C_Klima_Diagnose.Visible = False
        C_Telephone_Diagnose.Visible = False
        C_Software_Checksum.Visible = False
        C_KLima_Nav.Visible = False
        C_LP_15_Diagnose.Visible = False
        C_Flash_Diagnose.Visible = False
        C_Setup_DX_Nav.Visible = False
        C_SX_Dw_Nav.Visible = False
        C_Nav_Key_Ok_Nav.Visible = False
        C_Nav_Key_Esc_Nav.Visible = False
        C_KLNAv_Nav.Visible = False
        C_Info_Tel.Visible = False
        C_SX_TV.Visible = False
        C_APP_ROUTE.Visible = False
        C_Pol_Up_TV.Visible = False
        C_Dx_TV.Visible = False
        C_OK_Tv.Visible = False
        ' Compressore has no C_ prefix but is hidden with the C_ controls around it. The prefix
        ' alone does not tell which assignment block a control belongs to.
        Compressore.Visible = False
        C_Reo.Visible = False
        C_Ionizzatore.Visible = False
        C_Ventila.Visible = False
        C_UpDown_Sedili.Visible = False
        C_Split_Posteriore.Visible = False
        C_Volante.Visible = False
        C_Camera_Nav_Front.Visible = False
        C_Esc_Camera_Nav_Front.Visible = False
        C_Luci_Pianale.Visible = False
        C_Pop_Up.Visible = False
        C_Menu_Down_TV.Visible = False
        ' These last eight lines hide the controls whose names contain Demo or demo. The demo path
        ' returns before reaching them, so there they keep their earlier value or whatever
        ' SpegniPannelloDemo assigns.
        C_SetEnd_Demo.Visible = False
        Cm_Fog_Demo.Visible = False
        C_Setmin_Demo.Visible = False
        C_Setup_Demo_UP.Visible = False
        Cm_Auto_Demo.Visible = False
        Cm_ReCir_demo.Visible = False
        C_Vent_Front_DemoUp.Visible = False
        C_Wash_Front_DemoUp.Visible = False
    End Sub

#End Region

End Class
