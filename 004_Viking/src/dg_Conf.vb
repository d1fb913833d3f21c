' Puts the configuration area of the main form into one fixed arrangement: it first calls bil,
' then overwrites the Enabled or Visible state of a long, fixed list of controls. Nothing is read,
' computed or returned, so the only result is which controls the user can see or click afterwards.
' The theme radios are reduced to a single visible choice, whole configuration group boxes and
' several numbered label series are hidden, and a smaller set of sound, telescope, path and
' display controls is made visible. Because bil runs first, anything it sets on these same
' controls is replaced by the values written here.
Partial Class FinestraPrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; its whole effect is on control properties of this
    ''' form instance. Apart from whatever bil does, no Checked, Text or value property is touched,
    ''' so selections and entered data survive. Nothing here depends on current state, so repeated
    ''' calls leave the same result. Like any Windows Forms property change, it must run on the
    ''' thread that owns the form's handle, or be marshalled there with Invoke.
    ''' </summary>
    Private Sub bkw()
        ' Runs before every assignment below, so wherever bil also sets these controls, the values
        ' written later in this method win; moving this call to the end would let bil's values win
        ' instead.
        Me.bil()

        ' Enabling these four radios only lets the user click them; which one is checked is left
        ' as it was. They still need a visible container to be usable.
        Me.rb_conf_spectra_theme_dark.Enabled = True
        Me.rb_conf_spectra_theme_light.Enabled = True
        Me.rb_conf_sound_on.Enabled = True
        Me.rb_conf_sound_off.Enabled = True

        ' Of the eight theme radios set in this block, seven are hidden and only one is left
        ' visible. A hidden radio keeps its Checked value, so a theme selected earlier stays
        ' selected in code even though the user can no longer see it.
        Me.rb_conf_theme_classic.Visible = False
        Me.rb_conf_theme_dark.Visible = False
        Me.rb_conf_theme_classic_glass.Visible = False
        Me.rb_conf_theme_dark_glass.Visible = False
        Me.rb_conf_theme_classic_vista.Visible = False
        Me.rb_conf_theme_dark_vista.Visible = False

        ' This is the only theme radio left visible; to offer another theme, its Visible must be
        ' set to True in this block, because an earlier setting from bil would be overwritten
        ' here.
        Me.rb_conf_theme_dark_vista2.Visible = True
        Me.rb_conf_theme_classic_win7.Visible = False

        ' All six lb_astro_text_radec labels are hidden together, and none of them is shown again
        ' anywhere later in this method.
        Me.lb_astro_text_radec.Visible = False
        Me.lb_astro_text_radec_2.Visible = False
        Me.lb_astro_text_radec_12.Visible = False
        Me.lb_astro_text_radec_13.Visible = False
        Me.lb_astro_text_radec_14.Visible = False
        Me.lb_astro_text_radec_21.Visible = False

        ' The spectra enable/disable pair and its label are hidden together, so that option cannot
        ' be changed from this screen, while the radios keep whatever Checked value they already
        ' had.
        Me.lb_advanced_others_spectra.Visible = False
        Me.rb_advanced_others_spectra_disable.Visible = False
        Me.rb_advanced_others_spectra_enable.Visible = False
        ' The disable-buttons radios are split: all, fs2, uss, fc, all_standard and none are
        ' shown, together with btn_conf_test_disable_buttons, while sic is hidden a few lines
        ' below.
        Me.rb_conf_advanced_disable_buttons_all.Visible = True
        Me.rb_conf_advanced_disable_buttons_fs2.Visible = True
        ' The pdt and ndt text boxes, their labels, the delta time label and the help picture box
        ' are all hidden as one group. The text boxes keep their contents, so any code that reads
        ' them still sees the last values.
        Me.lb_conf_advanced_pdt.Visible = False
        Me.rb_conf_advanced_disable_buttons_uss.Visible = True
        Me.rb_conf_advanced_disable_buttons_fc.Visible = True
        Me.tb_conf_advanced_pdt.Visible = False
        Me.lb_conf_advanced_ndt.Visible = False
        Me.tb_conf_advanced_ndt.Visible = False
        Me.lb_conf_advanced_delta_time.Visible = False
        Me.pb_help_pdt_ndt.Visible = False
        Me.rb_conf_advanced_disable_buttons_sic.Visible = False
        ' Every cb_snd checkbox assigned in this method is hidden, while several lb_snd labels are
        ' made visible further down, so on this screen those sound settings appear only as labels
        ' and cannot be toggled.
        Me.cb_snd_others.Visible = False
        Me.cb_snd_others_joystick.Visible = False
        Me.cb_snd_focus_done.Visible = False
        Me.cb_snd_foto_done.Visible = False
        Me.cb_snd_errors.Visible = False
        Me.cb_snd_slew.Visible = False
        Me.cb_snd_reset_telescope.Visible = False
        Me.cb_snd_track_on.Visible = False
        ' The telescope time dt label and text box are hidden as a pair. So are the following
        ' remote, local and local_laser ip/number labels and the protocol label, even though the
        ' serial and tcp protocol radios are made visible later.
        Me.lb_telescope_time_dt.Visible = False
        Me.tb_telescope_time_dt.Visible = False
        Me.lb_conf_telescope_ip_remote.Visible = False
        Me.lb_conf_telescope_number_remote.Visible = False
        Me.lb_conf_telescope_ip_local.Visible = False
        Me.lb_conf_telescope_number_local.Visible = False
        Me.lb_conf_telescope_ip_local_laser.Visible = False
        Me.lb_conf_telescope_number_local_laser.Visible = False
        Me.lb_conf_telescope_protocol.Visible = False
        ' Hidden containers start here. In Windows Forms a hidden container hides everything
        ' inside it whatever the children's own Visible value, so a control set to True anywhere
        ' in this method stays out of sight if its parent is hidden.
        Me.gb_conf_solvers_selectors_1.Visible = False
        Me.lb_conf_rotator.Visible = False
        Me.lb_conf_rotator_2.Visible = False
        Me.lb_conf_rotator_3.Visible = False
        Me.lb_conf_autoguider.Visible = False
        Me.lb_conf_autoguider_horizon.Visible = False
        Me.gb_conf_switch.Visible = False
        Me.lb_conf_dome.Visible = False
        ' The flat, bias, others and spectra path rows are each hidden as label, text box and
        ' button together, so none of those paths can be edited here; text already in the boxes is
        ' kept.
        Me.lb_conf_path_image_others_flat.Visible = False
        Me.tb_conf_path_image_others_flat.Visible = False
        Me.bt_conf_path_image_others_flat.Visible = False
        Me.lb_conf_path_image_others_bias.Visible = False
        Me.tb_conf_path_image_others_bias.Visible = False
        Me.bt_conf_path_image_others_bias.Visible = False
        Me.lb_conf_path_image_others_others.Visible = False
        Me.tb_conf_path_image_others_others.Visible = False
        Me.bt_conf_path_image_others_others.Visible = False
        Me.lb_conf_path_image_others_spectra.Visible = False
        Me.tb_conf_path_image_others_spectra.Visible = False
        Me.bt_conf_path_image_others_spectra.Visible = False
        Me.rb_conf_advanced_disable_buttons_all_standard.Visible = True
        Me.rb_conf_advanced_disable_buttons_none.Visible = True
        ' The csc_conf controls are handled by number: csc_conf itself and numbers 1 to 3 and 11
        ' to 13 are shown, while 4 to 10 and 14 to 24 are hidden.
        Me.csc_conf_4.Visible = False
        Me.btn_conf_test_disable_buttons.Visible = True
        ' A visible label placed among hidden ones; each control here is assigned only once, so
        ' its position in the list changes nothing.
        Me.lb_snd_wait_focus_focus_done.Visible = True
        Me.csc_conf_5.Visible = False
        Me.csc_conf_6.Visible = False
        Me.csc_conf_7.Visible = False
        Me.csc_conf_8.Visible = False
        Me.csc_conf_9.Visible = False
        Me.csc_conf_10.Visible = False
        ' The planetarium and darkroom labels are hidden, and the planetarium device text box
        ' further down is hidden too.
        Me.lb_conf_planetarium.Visible = False
        Me.lb_conf_darkroom.Visible = False
        Me.csc_conf_14.Visible = False
        Me.csc_conf_15.Visible = False
        Me.csc_conf_16.Visible = False
        Me.csc_conf_17.Visible = False
        Me.csc_conf_18.Visible = False
        Me.csc_conf_19.Visible = False
        Me.csc_conf_20.Visible = False
        Me.csc_conf_21.Visible = False
        Me.csc_conf_22.Visible = False
        Me.csc_conf_23.Visible = False
        Me.csc_conf_24.Visible = False
        ' The camera watchdog label is hidden here, and the watchdog checkboxes and filter id text
        ' box further down are hidden as well, so that feature has no visible control on this
        ' screen.
        Me.lb_conf_cameras_watchdog.Visible = False
        Me.lb_conf_lx200.Visible = False
        Me.lb_conf_telescope_lx200.Visible = False
        Me.lb_conf_telescope_laser_lx200.Visible = False
        Me.lb_conf_cameras_spectra.Visible = False
        Me.lb_conf_spectrograph.Visible = False
        ' From here on, the labels and radios for individual device entries are hidden one by one.
        ' Hiding a radio does not uncheck it, so a device chosen earlier stays chosen even though
        ' its option is no longer shown.
        Me.lb_rotator_1.Visible = False
        Me.lb_dragonfly_1.Visible = False
        Me.lb_dragonfly_2.Visible = False
        Me.lb_envirotemp1_1.Visible = False
        Me.lb_cameras_focuser.Visible = False
        Me.lb_wave_switch_1.Visible = False
        Me.lb_lynx_filter_wheel_filter_wheel_lynx.Visible = False
        Me.lb_lynx_filter_wheel_lynx_1.Visible = False
        Me.lb_lynx_filter_wheel_lynx_2.Visible = False
        Me.lb_cameras_eagle_aptina_ks_135_1.Visible = False
        ' These four lb_snd labels are shown in the middle of the device block; since no control
        ' is assigned twice, moving them within the method would not change the outcome.
        Me.lb_snd_wait_ap_foto_done.Visible = True
        Me.lb_snd_wait_sg_foto_done.Visible = True
        Me.lb_snd_others.Visible = True
        Me.lb_snd_slew.Visible = True
        Me.rb_devices_eagle_aptina_ks_135_1.Visible = False
        Me.lb_cameras_eagle_kodak_ks_4021.Visible = False
        Me.rb_devices_eagle_kodak_ks_4021.Visible = False
        Me.lb_cameras_starlight.Visible = False
        Me.rb_devices_starlight_xpress_mx916.Visible = False
        Me.lb_focuser_starlight.Visible = False
        Me.lb_cameras_atik.Visible = False
        Me.rb_devices_atik_16200.Visible = False
        Me.rb_devices_atik_16200_2.Visible = False
        Me.rb_devices_atik_383l_plus.Visible = False
        Me.rb_devices_atik_383l_plus_2.Visible = False
        Me.lb_filter_wheell_atik.Visible = False
        Me.lb_cameras_Q.Visible = False
        Me.rb_devices_qhy_5iii_178m.Visible = False
        Me.rb_devices_qhy_5iii_178m_2.Visible = False
        Me.lb_filter_wheel_q.Visible = False
        Me.rb_devices_qhy_5_ii_m.Visible = False
        Me.rb_devices_qhy_9.Visible = False
        Me.lb_cameras_finger_lakes.Visible = False
        Me.rb_devices_finger_lakes_microline_4710.Visible = False
        Me.rb_lb_cameras_finger_lakes_microline_7800.Visible = False
        Me.rb_devices_finger_lakes_microline_7800_2.Visible = False
        Me.lb_filter_wheel_finger_lakes.Visible = False
        ' The four watchdog controls are hidden but not cleared: the checkboxes keep their Checked
        ' state and the text box keeps its text.
        Me.cb_CAMERA_WATCHDOG_record_log_guider.Visible = False
        Me.cb_CAMERA_WATCHDOG_no_reset_camera.Visible = False
        Me.cb_CAMERA_WATCHDOG_record_log_main.Visible = False
        Me.tb_CAMERA_WATCHDOG_reset_camera_filter_id.Visible = False
        ' The three telescope model labels are hidden, while the telescope device-type radio and
        ' its related checkboxes are made visible further down.
        Me.lb_telescope_model_newton.Visible = False
        Me.lb_telescope_model_direct_drive.Visible = False
        Me.lb_telescope_model_other.Visible = False
        ' Each main configuration group box set in this block is hidden, from base through
        ' advanced, and so are the site group boxes just after it. Any control inside them stays
        ' hidden even where this method sets it to True.
        Me.gb_conf_base.Visible = False
        Me.gb_conf_camera.Visible = False
        Me.gb_conf_scope.Visible = False
        Me.gb_conf_focuser.Visible = False
        Me.gb_conf_filterwheel.Visible = False
        Me.gb_conf_rotator.Visible = False
        Me.gb_conf_dome.Visible = False
        Me.gb_conf_autoguider.Visible = False
        Me.gb_conf_system.Visible = False
        Me.GB_conf_advanced.Visible = False
        ' The planetarium device text box and the refresh and meteo checkboxes are hidden; their
        ' stored values are left as they were.
        Me.tb_conf_planetarium_device.Visible = False
        Me.cb_conf_devices_refresh_set.Visible = False
        Me.cb_conf_devices_meteo_set.Visible = False
        Me.GB_conf_site.Visible = False
        Me.GB_conf_sites.Visible = False
        Me.gb_conf_site_obs_lla_3.Visible = False
        Me.gb_conf_site_obs_lla_latitude.Visible = False
        Me.gb_conf_site_obs_lla_longitude.Visible = False
        Me.gb_conf_site_obs_lla_height_above_MSL.Visible = False
        ' The geodetic searcher button is hidden along with the site and coordinate group boxes
        ' above it, so no site-related control stays visible.
        Me.btn_conf_site_geodetic_searcher.Visible = False
        ' All three rb_conf_base_name radios and the image name labels 10 to 16 are hidden, so the
        ' naming choice cannot be changed here, though the selected radio keeps its Checked state.
        Me.rb_conf_base_name_observer.Visible = False
        Me.rb_conf_base_name_meade.Visible = False
        Me.rb_conf_base_name_custom.Visible = False
        Me.lb_conf_base_image_name_10.Visible = False
        Me.lb_conf_base_image_name_11.Visible = False
        Me.lb_conf_base_image_name_12.Visible = False
        Me.lb_conf_base_image_name_13.Visible = False
        Me.lb_conf_base_image_name_14.Visible = False
        Me.lb_conf_base_image_name_15.Visible = False
        Me.lb_conf_base_image_name_16.Visible = False
        ' The sw name label, the two switch name labels and the side-of-pier checkbox are hidden;
        ' the checkbox's Checked value is kept.
        Me.lb_conf_telescope_sw_name_3.Visible = False
        Me.lb_conf_switch_name_laser.Visible = False
        Me.lb_conf_switch_name_spectrograph_pump.Visible = False
        Me.cb_telescope_use_no_side_of_pier_set.Visible = False
        ' lb_conf_devices_1 to _20 are hidden as a complete run, and no number in that range is
        ' left visible.
        Me.lb_conf_devices_1.Visible = False
        Me.lb_conf_devices_2.Visible = False
        Me.lb_conf_devices_3.Visible = False
        Me.lb_conf_devices_4.Visible = False
        Me.lb_conf_devices_5.Visible = False
        Me.lb_conf_devices_6.Visible = False
        Me.lb_conf_devices_7.Visible = False
        Me.lb_conf_devices_8.Visible = False
        Me.lb_conf_devices_9.Visible = False
        Me.lb_conf_devices_10.Visible = False
        Me.lb_conf_devices_11.Visible = False
        Me.lb_conf_devices_12.Visible = False
        Me.lb_conf_devices_13.Visible = False
        Me.lb_conf_devices_14.Visible = False
        Me.lb_conf_devices_15.Visible = False
        Me.lb_conf_devices_16.Visible = False
        Me.lb_conf_devices_17.Visible = False
        Me.lb_conf_devices_18.Visible = False
        Me.lb_conf_devices_19.Visible = False
        Me.lb_conf_devices_20.Visible = False
        ' Two more lb_snd labels are shown, completing the set of sound labels made visible by
        ' this method.
        Me.lb_snd_reset_telescope.Visible = True
        Me.lb_snd_track_on.Visible = True
        ' The telescope device-type radio, the two related checkboxes and the serial and tcp
        ' protocol radios are made visible. If they sit inside a container hidden above, they
        ' still will not appear.
        Me.rb_conf_telescope_device_type_eq6.Visible = True
        Me.cb_conf_telescope_onstep_lx200_BF_set.Visible = True
        Me.cb_conf_telescope_onstep_lx200.Visible = True
        Me.rb_conf_telescope_protocol_serial.Visible = True
        Me.rb_conf_telescope_protocol_tcp.Visible = True
        ' The graph path text box and button and the flip and mirror checkboxes are shown. Visible
        ' does not touch Checked, so flip and mirror keep whatever values they already held.
        Me.tb_conf_path_image_graph_filter_wheel_movements.Visible = True
        Me.bt_conf_path_image_graph_filter_change.Visible = True
        Me.chk_conf_path_image_graph_flip.Visible = True
        Me.chk_conf_path_image_graph_mirror.Visible = True
        ' lb_conf_options_1 to _72 are all hidden. Nothing loops over these names, so a label
        ' added to this series needs its own line here to be hidden too.
        Me.lb_conf_options_1.Visible = False
        Me.lb_conf_options_2.Visible = False
        Me.lb_conf_options_3.Visible = False
        Me.lb_conf_options_4.Visible = False
        Me.lb_conf_options_5.Visible = False
        Me.lb_conf_options_6.Visible = False
        Me.lb_conf_options_7.Visible = False
        Me.lb_conf_options_8.Visible = False
        Me.lb_conf_options_9.Visible = False
        Me.lb_conf_options_10.Visible = False
        Me.lb_conf_options_11.Visible = False
        Me.lb_conf_options_12.Visible = False
        Me.lb_conf_options_13.Visible = False
        Me.lb_conf_options_14.Visible = False
        Me.lb_conf_options_15.Visible = False
        Me.lb_conf_options_16.Visible = False
        Me.lb_conf_options_17.Visible = False
        Me.lb_conf_options_18.Visible = False
        Me.lb_conf_options_19.Visible = False
        Me.lb_conf_options_20.Visible = False
        Me.lb_conf_options_21.Visible = False
        Me.lb_conf_options_22.Visible = False
        Me.lb_conf_options_23.Visible = False
        Me.lb_conf_options_24.Visible = False
        Me.lb_conf_options_25.Visible = False
        Me.lb_conf_options_26.Visible = False
        Me.lb_conf_options_27.Visible = False
        Me.lb_conf_options_28.Visible = False
        Me.lb_conf_options_29.Visible = False
        Me.lb_conf_options_30.Visible = False
        Me.lb_conf_options_31.Visible = False
        Me.lb_conf_options_32.Visible = False
        Me.lb_conf_options_33.Visible = False
        Me.lb_conf_options_34.Visible = False
        Me.lb_conf_options_35.Visible = False
        Me.lb_conf_options_36.Visible = False
        Me.lb_conf_options_37.Visible = False
        Me.lb_conf_options_38.Visible = False
        Me.lb_conf_options_39.Visible = False
        Me.lb_conf_options_40.Visible = False
        Me.lb_conf_options_41.Visible = False
        Me.lb_conf_options_42.Visible = False
        Me.lb_conf_options_43.Visible = False
        Me.lb_conf_options_44.Visible = False
        Me.lb_conf_options_45.Visible = False
        Me.lb_conf_options_46.Visible = False
        Me.lb_conf_options_47.Visible = False
        Me.lb_conf_options_48.Visible = False
        Me.lb_conf_options_49.Visible = False
        Me.lb_conf_options_50.Visible = False
        Me.lb_conf_options_51.Visible = False
        Me.lb_conf_options_52.Visible = False
        Me.lb_conf_options_53.Visible = False
        Me.lb_conf_options_54.Visible = False
        Me.lb_conf_options_55.Visible = False
        Me.lb_conf_options_56.Visible = False
        Me.lb_conf_options_57.Visible = False
        Me.lb_conf_options_58.Visible = False
        Me.lb_conf_options_59.Visible = False
        Me.lb_conf_options_60.Visible = False
        Me.lb_conf_options_61.Visible = False
        Me.lb_conf_options_62.Visible = False
        Me.lb_conf_options_63.Visible = False
        Me.lb_conf_options_64.Visible = False
        Me.lb_conf_options_65.Visible = False
        Me.lb_conf_options_66.Visible = False
        Me.lb_conf_options_67.Visible = False
        Me.lb_conf_options_68.Visible = False
        Me.lb_conf_options_69.Visible = False
        Me.lb_conf_options_70.Visible = False
        Me.lb_conf_options_71.Visible = False
        Me.lb_conf_options_72.Visible = False
        ' The unnumbered csc_conf and numbers 1 to 3 are shown, matching the split already made
        ' for the other csc_conf numbers.
        Me.csc_conf.Visible = True
        Me.csc_conf_1.Visible = True
        Me.csc_conf_2.Visible = True
        Me.csc_conf_3.Visible = True
        ' The telescope label and rotator_4 are shown, unlike the lb_conf_rotator, _2 and _3
        ' labels hidden earlier.
        Me.lb_conf_telescope.Visible = True
        Me.lb_conf_rotator_4.Visible = True
        ' lb_conf_paths_1 to _28 are all hidden, and none of those numbers is shown again later.
        Me.lb_conf_paths_1.Visible = False
        Me.lb_conf_paths_2.Visible = False
        Me.lb_conf_paths_3.Visible = False
        Me.lb_conf_paths_4.Visible = False
        Me.lb_conf_paths_5.Visible = False
        Me.lb_conf_paths_6.Visible = False
        Me.lb_conf_paths_7.Visible = False
        Me.lb_conf_paths_8.Visible = False
        Me.lb_conf_paths_9.Visible = False
        Me.lb_conf_paths_10.Visible = False
        Me.lb_conf_paths_11.Visible = False
        Me.lb_conf_paths_12.Visible = False
        Me.lb_conf_paths_13.Visible = False
        Me.lb_conf_paths_14.Visible = False
        Me.lb_conf_paths_15.Visible = False
        Me.lb_conf_paths_16.Visible = False
        Me.lb_conf_paths_17.Visible = False
        Me.lb_conf_paths_18.Visible = False
        Me.lb_conf_paths_19.Visible = False
        Me.lb_conf_paths_20.Visible = False
        Me.lb_conf_paths_21.Visible = False
        Me.lb_conf_paths_22.Visible = False
        Me.lb_conf_paths_23.Visible = False
        Me.lb_conf_paths_24.Visible = False
        Me.lb_conf_paths_25.Visible = False
        Me.lb_conf_paths_26.Visible = False
        Me.lb_conf_paths_27.Visible = False
        Me.lb_conf_paths_28.Visible = False
        ' csc_conf_11 to _13 are shown, the second visible csc_conf range after the unnumbered one
        ' and 1 to 3.
        Me.csc_conf_11.Visible = True
        Me.csc_conf_12.Visible = True
        Me.csc_conf_13.Visible = True
        ' These two labels are the last controls this method makes visible; every assignment after
        ' them hides a control.
        Me.lb_conf_cameras_others.Visible = True
        Me.lb_conf_telescope_meade26.Visible = True
        ' lb_conf_extra_1 to _150 are all hidden, one line per label. The series is assigned in
        ' order, but since each label is set only once, that order has no effect.
        Me.lb_conf_extra_1.Visible = False
        Me.lb_conf_extra_2.Visible = False
        Me.lb_conf_extra_3.Visible = False
        Me.lb_conf_extra_4.Visible = False
        Me.lb_conf_extra_5.Visible = False
        Me.lb_conf_extra_6.Visible = False
        Me.lb_conf_extra_7.Visible = False
        Me.lb_conf_extra_8.Visible = False
        Me.lb_conf_extra_9.Visible = False
        Me.lb_conf_extra_10.Visible = False
        Me.lb_conf_extra_11.Visible = False
        Me.lb_conf_extra_12.Visible = False
        Me.lb_conf_extra_13.Visible = False
        Me.lb_conf_extra_14.Visible = False
        Me.lb_conf_extra_15.Visible = False
        Me.lb_conf_extra_16.Visible = False
        Me.lb_conf_extra_17.Visible = False
        Me.lb_conf_extra_18.Visible = False
        Me.lb_conf_extra_19.Visible = False
        Me.lb_conf_extra_20.Visible = False
        Me.lb_conf_extra_21.Visible = False
        Me.lb_conf_extra_22.Visible = False
        Me.lb_conf_extra_23.Visible = False
        Me.lb_conf_extra_24.Visible = False
        Me.lb_conf_extra_25.Visible = False
        Me.lb_conf_extra_26.Visible = False
        Me.lb_conf_extra_27.Visible = False
        Me.lb_conf_extra_28.Visible = False
        Me.lb_conf_extra_29.Visible = False
        Me.lb_conf_extra_30.Visible = False
        Me.lb_conf_extra_31.Visible = False
        Me.lb_conf_extra_32.Visible = False
        Me.lb_conf_extra_33.Visible = False
        Me.lb_conf_extra_34.Visible = False
        Me.lb_conf_extra_35.Visible = False
        Me.lb_conf_extra_36.Visible = False
        Me.lb_conf_extra_37.Visible = False
        Me.lb_conf_extra_38.Visible = False
        Me.lb_conf_extra_39.Visible = False
        Me.lb_conf_extra_40.Visible = False
        Me.lb_conf_extra_41.Visible = False
        Me.lb_conf_extra_42.Visible = False
        Me.lb_conf_extra_43.Visible = False
        Me.lb_conf_extra_44.Visible = False
        Me.lb_conf_extra_45.Visible = False
        Me.lb_conf_extra_46.Visible = False
        Me.lb_conf_extra_47.Visible = False
        Me.lb_conf_extra_48.Visible = False
        Me.lb_conf_extra_49.Visible = False
        Me.lb_conf_extra_50.Visible = False
        Me.lb_conf_extra_51.Visible = False
        Me.lb_conf_extra_52.Visible = False
        Me.lb_conf_extra_53.Visible = False
        Me.lb_conf_extra_54.Visible = False
        Me.lb_conf_extra_55.Visible = False
        Me.lb_conf_extra_56.Visible = False
        Me.lb_conf_extra_57.Visible = False
        Me.lb_conf_extra_58.Visible = False
        Me.lb_conf_extra_59.Visible = False
        Me.lb_conf_extra_60.Visible = False
        Me.lb_conf_extra_61.Visible = False
        Me.lb_conf_extra_62.Visible = False
        Me.lb_conf_extra_63.Visible = False
        Me.lb_conf_extra_64.Visible = False
        Me.lb_conf_extra_65.Visible = False
        Me.lb_conf_extra_66.Visible = False
        Me.lb_conf_extra_67.Visible = False
        Me.lb_conf_extra_68.Visible = False
        Me.lb_conf_extra_69.Visible = False
        Me.lb_conf_extra_70.Visible = False
        Me.lb_conf_extra_71.Visible = False
        Me.lb_conf_extra_72.Visible = False
        Me.lb_conf_extra_73.Visible = False
        Me.lb_conf_extra_74.Visible = False
        Me.lb_conf_extra_75.Visible = False
        Me.lb_conf_extra_76.Visible = False
        Me.lb_conf_extra_77.Visible = False
        Me.lb_conf_extra_78.Visible = False
        Me.lb_conf_extra_79.Visible = False
        Me.lb_conf_extra_80.Visible = False
        Me.lb_conf_extra_81.Visible = False
        Me.lb_conf_extra_82.Visible = False
        Me.lb_conf_extra_83.Visible = False
        Me.lb_conf_extra_84.Visible = False
        Me.lb_conf_extra_85.Visible = False
        Me.lb_conf_extra_86.Visible = False
        Me.lb_conf_extra_87.Visible = False
        Me.lb_conf_extra_88.Visible = False
        Me.lb_conf_extra_89.Visible = False
        Me.lb_conf_extra_90.Visible = False
        Me.lb_conf_extra_91.Visible = False
        Me.lb_conf_extra_92.Visible = False
        Me.lb_conf_extra_93.Visible = False
        Me.lb_conf_extra_94.Visible = False
        Me.lb_conf_extra_95.Visible = False
        Me.lb_conf_extra_96.Visible = False
        Me.lb_conf_extra_97.Visible = False
        Me.lb_conf_extra_98.Visible = False
        Me.lb_conf_extra_99.Visible = False
        Me.lb_conf_extra_100.Visible = False
        Me.lb_conf_extra_101.Visible = False
        Me.lb_conf_extra_102.Visible = False
        Me.lb_conf_extra_103.Visible = False
        Me.lb_conf_extra_104.Visible = False
        Me.lb_conf_extra_105.Visible = False
        Me.lb_conf_extra_106.Visible = False
        Me.lb_conf_extra_107.Visible = False
        Me.lb_conf_extra_108.Visible = False
        Me.lb_conf_extra_109.Visible = False
        Me.lb_conf_extra_110.Visible = False
        Me.lb_conf_extra_111.Visible = False
        Me.lb_conf_extra_112.Visible = False
        Me.lb_conf_extra_113.Visible = False
        Me.lb_conf_extra_114.Visible = False
        Me.lb_conf_extra_115.Visible = False
        Me.lb_conf_extra_116.Visible = False
        Me.lb_conf_extra_117.Visible = False
        Me.lb_conf_extra_118.Visible = False
        Me.lb_conf_extra_119.Visible = False
        Me.lb_conf_extra_120.Visible = False
        Me.lb_conf_extra_121.Visible = False
        Me.lb_conf_extra_122.Visible = False
        Me.lb_conf_extra_123.Visible = False
        Me.lb_conf_extra_124.Visible = False
        Me.lb_conf_extra_125.Visible = False
        Me.lb_conf_extra_126.Visible = False
        Me.lb_conf_extra_127.Visible = False
        Me.lb_conf_extra_128.Visible = False
        Me.lb_conf_extra_129.Visible = False
        Me.lb_conf_extra_130.Visible = False
        Me.lb_conf_extra_131.Visible = False
        Me.lb_conf_extra_132.Visible = False
        Me.lb_conf_extra_133.Visible = False
        Me.lb_conf_extra_134.Visible = False
        Me.lb_conf_extra_135.Visible = False
        Me.lb_conf_extra_136.Visible = False
        Me.lb_conf_extra_137.Visible = False
        Me.lb_conf_extra_138.Visible = False
        Me.lb_conf_extra_139.Visible = False
        Me.lb_conf_extra_140.Visible = False
        Me.lb_conf_extra_141.Visible = False
        Me.lb_conf_extra_142.Visible = False
        Me.lb_conf_extra_143.Visible = False
        Me.lb_conf_extra_144.Visible = False
        Me.lb_conf_extra_145.Visible = False
        Me.lb_conf_extra_146.Visible = False
        Me.lb_conf_extra_147.Visible = False
        Me.lb_conf_extra_148.Visible = False
        Me.lb_conf_extra_149.Visible = False
        ' This is the last assignment, so once the method returns every listed control holds the
        ' state written here. Only a later call to bil or to another routine that sets these
        ' properties can change that.
        Me.lb_conf_extra_150.Visible = False
    End Sub

End Class
