' Decides which rows of the main display form are shown for the selected channel, and rebuilds the
' text of its labels. A row number is an index into three parallel label collections (LblSets,
' Lbls, LblTs) and into the VisibleSet flag array, and the visibility code sets all four together
' so that VisibleSet always matches what is on screen. AUTO_MANUALDisplay takes its decisions from
' bit &H4000 of MonCH1STATUS and MonCH2STATUS, from values in setdata and, for one row, from bits
' of MonCNTBLK1. The alarm and event routines instead test bits &H800 and &H1000 of MonOPUSE and
' pass each result to ItemDisplay1Sub. CH1Display, CH2Display and OtherDisplay rewrite label text
' through MakeTextdata, and every routine reads shared arrays indexed by SelCh or by the device
' number passed in, so those arrays must be filled before any of these routines is called.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "TextNumber"

    '''<summary>
    '''Text Data being used
    '''</summary>
    '''<remarks>
    '''<para>Actually text is need not to be declared specifically.</para>
    '''<para>But this declaration will be better for management.</para>
    '''<para>If you modify text, you only modify this definition</para>
    ''' </remarks>
#Region "CH1"

#End Region

#End Region

#End Region

#Region "AutoMan"
    '***AUTO_MANUAL表示ON_OFF
    Public Sub AUTO_MANUALDisplay()
        ' Channel 1 pass. Bit &H4000 of MonCH1STATUS shows or hides row 42 as a unit. Row 41's
        ' text is refreshed in both branches, but row 42's text only while the row is visible, so
        ' a hidden row 42 keeps whatever text it last had.
        If (MonCH1STATUS(SelCh) And &H4000S) = &H4000S Then
            '*** AUTO_MANUAL
            LblSets(42).Visible = True
            Lbls(42).Visible = True
            LblTs(42).Visible = True
            VisibleSet(42) = True


            ' The text is built only after the row has been made visible. MakeTextdata gets the
            ' same SelCh and row index that select the label.
            Lbls(41).Text = MakeTextdata(SelCh, 41)
            Lbls(42).Text = MakeTextdata(SelCh, 42)
        Else
            '*** AUTO_MANUAL
            LblSets(42).Visible = False
            Lbls(42).Visible = False
            LblTs(42).Visible = False
            VisibleSet(42) = False

            '2009/02/09 ----－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
            Lbls(41).Text = MakeTextdata(SelCh, 41)
        End If


        '-----AUTO_MANUAL=ONでALM #3,#4,xLOOP,BNDは非表示
        If (MonCH1STATUS(SelCh) And &H4000S) = &H4000S Then
            ' While the &H4000 bit is set, rows 2 to 8 are all hidden and the setdata checks below
            ' are skipped. Row 4 can be turned back on only in the Else branch, by the MonCNTBLK1
            ' test.
            LblSets(2).Visible = False
            LblSets(3).Visible = False
            LblSets(4).Visible = False
            LblSets(5).Visible = False
            LblSets(6).Visible = False
            LblSets(7).Visible = False
            LblSets(8).Visible = False
            Lbls(2).Visible = False
            Lbls(3).Visible = False
            Lbls(4).Visible = False
            Lbls(5).Visible = False
            Lbls(6).Visible = False
            Lbls(7).Visible = False
            Lbls(8).Visible = False
            LblTs(2).Visible = False
            LblTs(3).Visible = False
            LblTs(4).Visible = False
            LblTs(5).Visible = False
            LblTs(6).Visible = False
            LblTs(7).Visible = False
            LblTs(8).Visible = False
            VisibleSet(2) = False
            VisibleSet(3) = False
            VisibleSet(4) = False
            VisibleSet(5) = False
            VisibleSet(6) = False
            VisibleSet(7) = False
            VisibleSet(8) = False
        Else
            ' When the bit is clear, row 3 is always shown, and its own setdata value then gates
            ' rows 2 and 5 to 8.
            LblSets(3).Visible = True
            Lbls(3).Visible = True
            LblTs(3).Visible = True
            VisibleSet(3) = True


            ' A zero in setdata(SelCh, 3) hides rows 2, 5, 6, 7 and 8. Row 4 is not part of this
            ' chain, so its state depends only on the MonCNTBLK1 test further down.
            If setdata(SelCh, 3) = 0S Then
                LblSets(2).Visible = False
                LblSets(5).Visible = False
                LblSets(6).Visible = False
                LblSets(7).Visible = False
                LblSets(8).Visible = False
                Lbls(2).Visible = False
                Lbls(5).Visible = False
                Lbls(6).Visible = False
                Lbls(7).Visible = False
                Lbls(8).Visible = False
                LblTs(2).Visible = False
                LblTs(5).Visible = False
                LblTs(6).Visible = False
                LblTs(7).Visible = False
                LblTs(8).Visible = False
                VisibleSet(2) = False
                VisibleSet(5) = False
                VisibleSet(6) = False
                VisibleSet(7) = False
                VisibleSet(8) = False

            ElseIf setdata(SelCh, 5) <> 0S And setdata(SelCh, 6) <> 0S Then
                ' The four ElseIf arms cover every zero/nonzero combination of setdata values 5
                ' and 6, so when value 3 is nonzero exactly one arm runs. In this arm both are
                ' nonzero: rows 2, 5, 6 and 7 are shown and row 8 is hidden.
                LblSets(2).Visible = True
                LblSets(5).Visible = True
                LblSets(6).Visible = True
                LblSets(7).Visible = True
                LblSets(8).Visible = False
                Lbls(2).Visible = True
                Lbls(5).Visible = True
                Lbls(6).Visible = True
                Lbls(7).Visible = True
                Lbls(8).Visible = False
                LblTs(2).Visible = True
                LblTs(5).Visible = True
                LblTs(6).Visible = True
                LblTs(7).Visible = True
                LblTs(8).Visible = False
                VisibleSet(2) = True
                VisibleSet(5) = True
                VisibleSet(6) = True
                VisibleSet(7) = True
                VisibleSet(8) = False

            ElseIf setdata(SelCh, 5) = 0S And setdata(SelCh, 6) <> 0S Then
                ' Value 5 is zero and value 6 is nonzero: rows 2, 5, 6 and 8 are shown and row 7
                ' is hidden. For example, with setdata values 3=1, 5=0 and 6=4, the visible rows
                ' are 2, 3, 5, 6 and 8.
                LblSets(2).Visible = True
                LblSets(5).Visible = True
                LblSets(6).Visible = True
                LblSets(7).Visible = False ''''''''''''''''20090602追加
                LblSets(8).Visible = True
                Lbls(2).Visible = True
                Lbls(5).Visible = True
                Lbls(6).Visible = True
                Lbls(7).Visible = False
                Lbls(8).Visible = True
                LblTs(2).Visible = True
                LblTs(5).Visible = True
                LblTs(6).Visible = True
                LblTs(7).Visible = False
                LblTs(8).Visible = True
                VisibleSet(2) = True
                VisibleSet(5) = True
                VisibleSet(6) = True
                VisibleSet(7) = False
                VisibleSet(8) = True

                '2009/02/18
            ElseIf setdata(SelCh, 5) = 0S And setdata(SelCh, 6) = 0S Then
                ' Both values are zero. The result is the same as in the arm above, with row 8
                ' shown and row 7 hidden.
                LblSets(2).Visible = True
                LblSets(5).Visible = True
                LblSets(6).Visible = True
                LblSets(7).Visible = False ''''''''''''''''20090602追加
                LblSets(8).Visible = True
                Lbls(2).Visible = True
                Lbls(5).Visible = True
                Lbls(6).Visible = True
                Lbls(7).Visible = False
                Lbls(8).Visible = True
                LblTs(2).Visible = True
                LblTs(5).Visible = True
                LblTs(6).Visible = True
                LblTs(7).Visible = False
                LblTs(8).Visible = True
                VisibleSet(2) = True
                VisibleSet(5) = True
                VisibleSet(6) = True
                VisibleSet(7) = False
                VisibleSet(8) = True
                '-------------------------------------------'2009/02/18

            ElseIf setdata(SelCh, 5) <> 0S And setdata(SelCh, 6) = 0S Then

                ' Value 5 is nonzero and value 6 is zero: only rows 5 and 6 stay, and rows 2, 7
                ' and 8 are hidden.
                LblSets(2).Visible = False
                LblSets(5).Visible = True
                LblSets(6).Visible = True
                LblSets(7).Visible = False
                LblSets(8).Visible = False
                Lbls(2).Visible = False
                Lbls(5).Visible = True
                Lbls(6).Visible = True
                Lbls(7).Visible = False
                Lbls(8).Visible = False
                LblTs(2).Visible = False
                LblTs(5).Visible = True
                LblTs(6).Visible = True
                LblTs(7).Visible = False
                LblTs(8).Visible = False
                VisibleSet(2) = False
                VisibleSet(5) = True
                VisibleSet(6) = True
                VisibleSet(7) = False
                VisibleSet(8) = False
            End If


            '-----xLOOP非表示-----
            If (MonCNTBLK1(SelCh) And 1S) = 1S And _
               (MonCNTBLK1(SelCh) And 2S) = 0S Then
                ' Row 4 is shown only when bit 1 of MonCNTBLK1 is set and bit 2 is clear. For
                ' example, a value of 1 shows the row, while 3 or 2 leaves it untouched. Nothing
                ' in this routine hides row 4 when the bit is clear, so in that case it keeps the
                ' state from an earlier call.
                LblSets(4).Visible = True
                Lbls(4).Visible = True
                LblTs(4).Visible = True
                VisibleSet(4) = True
            End If
        End If

        '***AUTO_MANUAL表示ON_OFF

        If (MonCH2STATUS(SelCh) And &H4000S) = &H4000S Then
            ' Channel 2 repeats the channel 1 logic on rows offset by 65: 41→106, 42→107, 2→67,
            ' 3→68, 5→70, 6→71, 7→72 and 8→73. Its decisions come from MonCH2STATUS and the
            ' matching setdata indexes. Row 69, which would correspond to row 4, is not touched by
            ' this routine.
            LblSets(107).Visible = True
            Lbls(107).Visible = True
            LblTs(107).Visible = True
            VisibleSet(107) = True


            ' As with row 42, row 107's text is refreshed only when the row is visible. Row 106 is
            ' refreshed in both branches.
            Lbls(106).Text = MakeTextdata(SelCh, 106)
            Lbls(107).Text = MakeTextdata(SelCh, 107)

        Else
            LblSets(107).Visible = False
            Lbls(107).Visible = False
            LblTs(107).Visible = False
            VisibleSet(107) = False

            '2009/02/09 ----－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
            Lbls(106).Text = MakeTextdata(SelCh, 106)
        End If


        If (MonCH2STATUS(SelCh) And &H4000S) = &H4000S Then
            ' With the channel 2 &H4000 bit set, rows 67, 68 and 70 to 73 are all hidden,
            ' regardless of setdata.
            LblSets(67).Visible = False
            LblSets(68).Visible = False

            LblSets(70).Visible = False
            LblSets(71).Visible = False
            LblSets(72).Visible = False
            LblSets(73).Visible = False

            Lbls(67).Visible = False
            Lbls(68).Visible = False

            Lbls(70).Visible = False
            Lbls(71).Visible = False
            Lbls(72).Visible = False
            Lbls(73).Visible = False

            LblTs(67).Visible = False
            LblTs(68).Visible = False

            LblTs(70).Visible = False
            LblTs(71).Visible = False
            LblTs(72).Visible = False
            LblTs(73).Visible = False

            VisibleSet(67) = False
            VisibleSet(68) = False

            VisibleSet(70) = False
            VisibleSet(71) = False
            VisibleSet(72) = False
            VisibleSet(73) = False


        Else
            ' With the bit clear, row 68 is always shown, and setdata(SelCh, 68) gates rows 67 and
            ' 70 to 73.
            LblSets(68).Visible = True
            Lbls(68).Visible = True
            LblTs(68).Visible = True
            VisibleSet(68) = True


            ' A zero in setdata(SelCh, 68) hides every dependent row, just as value 3 does for
            ' channel 1.
            If setdata(SelCh, 68) = 0S Then
                LblSets(67).Visible = False
                LblSets(70).Visible = False
                LblSets(71).Visible = False
                LblSets(72).Visible = False
                LblSets(73).Visible = False
                Lbls(67).Visible = False
                Lbls(70).Visible = False
                Lbls(71).Visible = False
                Lbls(72).Visible = False
                Lbls(73).Visible = False
                LblTs(67).Visible = False
                LblTs(70).Visible = False
                LblTs(71).Visible = False
                LblTs(72).Visible = False
                LblTs(73).Visible = False
                VisibleSet(67) = False
                VisibleSet(70) = False
                VisibleSet(71) = False
                VisibleSet(72) = False
                VisibleSet(73) = False
            ElseIf setdata(SelCh, 70) <> 0S And setdata(SelCh, 71) <> 0S Then
                ' setdata values 70 and 71 are both nonzero: row 72 is shown and row 73 is hidden.
                LblSets(67).Visible = True
                LblSets(70).Visible = True
                LblSets(71).Visible = True
                LblSets(72).Visible = True
                LblSets(73).Visible = False
                Lbls(67).Visible = True
                Lbls(70).Visible = True
                Lbls(71).Visible = True
                Lbls(72).Visible = True
                Lbls(73).Visible = False
                LblTs(67).Visible = True
                LblTs(70).Visible = True
                LblTs(71).Visible = True
                LblTs(72).Visible = True
                LblTs(73).Visible = False
                VisibleSet(67) = True
                VisibleSet(70) = True
                VisibleSet(71) = True
                VisibleSet(72) = True
                VisibleSet(73) = False
            ElseIf setdata(SelCh, 70) = 0S And setdata(SelCh, 71) <> 0S Then
                ' Value 70 is zero and value 71 is nonzero: row 73 is shown in place of row 72.
                LblSets(67).Visible = True
                LblSets(70).Visible = True
                LblSets(71).Visible = True
                LblSets(72).Visible = False    ''''''''''''''''''20090602 追加
                LblSets(72).Visible = False
                LblSets(73).Visible = True
                Lbls(67).Visible = True
                Lbls(70).Visible = True
                Lbls(71).Visible = True
                Lbls(72).Visible = False       ''''''''''''''''''20090602 追加
                Lbls(73).Visible = True
                LblTs(67).Visible = True
                LblTs(70).Visible = True
                LblTs(71).Visible = True
                LblTs(72).Visible = False      ''''''''''''''''''20090602 追加
                LblTs(73).Visible = True
                VisibleSet(67) = True
                VisibleSet(70) = True
                VisibleSet(71) = True
                VisibleSet(72) = False         ''''''''''''''''''20090602 追加
                VisibleSet(73) = True
            ElseIf setdata(SelCh, 70) = 0S And setdata(SelCh, 71) = 0S Then
                ' Both values are zero, which gives the same layout as the arm above.
                LblSets(67).Visible = True
                LblSets(70).Visible = True
                LblSets(71).Visible = True
                LblSets(72).Visible = False  ''''''''''''''''''20090602 追加
                LblSets(73).Visible = True
                Lbls(67).Visible = True
                Lbls(70).Visible = True
                Lbls(71).Visible = True
                Lbls(72).Visible = False      '''''''''''''''''''20090602 追加
                Lbls(73).Visible = True
                LblTs(67).Visible = True
                LblTs(70).Visible = True
                LblTs(71).Visible = True
                LblTs(72).Visible = False   '''''''''''''''''''20090602 追加
                LblTs(73).Visible = True
                VisibleSet(67) = True
                VisibleSet(70) = True
                VisibleSet(71) = True
                VisibleSet(72) = False          '''''''''''''''''''20090602 追加
                VisibleSet(73) = True

            ElseIf setdata(SelCh, 70) <> 0S And setdata(SelCh, 71) = 0S Then
                ' Value 70 is nonzero and value 71 is zero: only rows 70 and 71 remain, and rows
                ' 67, 72 and 73 are hidden.
                LblSets(67).Visible = False
                LblSets(70).Visible = True
                LblSets(71).Visible = True
                LblSets(72).Visible = False           ''''''''''''''20090602 追加
                LblSets(72).Visible = False
                LblSets(73).Visible = False
                Lbls(67).Visible = False
                Lbls(70).Visible = True
                Lbls(71).Visible = True
                Lbls(72).Visible = False            ''''''''''''''20090602 追加
                Lbls(73).Visible = False
                LblTs(67).Visible = False
                LblTs(70).Visible = True
                LblTs(71).Visible = True
                LblTs(72).Visible = False             '''''''''''''''20090602 追加
                LblTs(73).Visible = False
                VisibleSet(67) = False
                VisibleSet(70) = True
                VisibleSet(71) = True
                VisibleSet(72) = False
                VisibleSet(73) = False
            End If

        End If
    End Sub
#End Region

#Region "Alarmdisplay"

    ''' <summary>
    ''' The channel 1 alarm-type setting at setdata index &amp;H21 gates three items. A zero hides
    ''' &amp;H22, &amp;H23 and the ALM3 item, and any other value shows them. Only the visibility
    ''' flag is passed to ItemDisplay1Sub.
    ''' </summary>
    Public Sub CH1AlarmDisplay(ByVal DevNo As Integer)
        '**************************************
        'ch1 alarm種類 difference   2008.07.25
        '----非表示----- bod2 -----
        Dim Data As Short
        ' This routine indexes setdata by the DevNo argument, not by SelCh, so the caller picks
        ' the device.
        Data = setdata(DevNo, &H21S)
        If Data = 0S Then

            ItemDisplay1Sub(&H22S, False)
            ItemDisplay1Sub(&H23S, False)
            ItemDisplay1Sub(ALM3, False)

        Else

            ItemDisplay1Sub(&H22S, True)
            ItemDisplay1Sub(&H23S, True)
            ItemDisplay1Sub(ALM3, True)

        End If

    End Sub


    ''' <summary>
    ''' For item &amp;H8D, ComOpUseFlg becomes True when exactly one of MonOPUSE bits &amp;H800 and
    ''' &amp;H1000 is set; the two arms together act as an exclusive OR. For example, &amp;H1000
    ''' gives True, while &amp;H1800 or 0 gives False.
    ''' </summary>
    Public Sub CH1AlarmDisplay2(ByVal DeVno As Integer)
        '######################################################################
        ' 変更                                 2008.08.05
        ' SV3/4の場合、comopuseで表示、非表示制御を行う
        '######################################################################

        Dim ComOpUseFlg As Boolean

        Dim ComSVSHFlg As Boolean
        ComOpUseFlg = False
        ComSVSHFlg = False

        '--- SV3
        If ((MonOPUSE(DeVno) And &H800S) <> &H800S) And ((MonOPUSE(DeVno) And &H1000S) = &H1000S) Then
            ComOpUseFlg = True
            ' ComSVSHFlg can become True only inside an arm that has already set ComOpUseFlg, and
            ' only when setdata(DeVno, &H8D) is nonzero. The dependent items therefore need both
            ' conditions.
            If (setdata(DeVno, &H8DS) <> 0) Then
                ComSVSHFlg = True
            End If
        ElseIf ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then
            ComOpUseFlg = True
            If (setdata(DeVno, &H8DS) <> 0) Then
                ComSVSHFlg = True
            End If
        End If

        ' Item &H8D itself follows only the MonOPUSE test. Its three dependent items, called ALM,
        ' YSET and SV3ON by the trailing comments, also require the item's own setdata value to be
        ' nonzero.
        ItemDisplay1Sub(&H8DS, ComOpUseFlg)

        ItemDisplay1Sub(&H8AS, ComSVSHFlg)      '--- ALM
        ItemDisplay1Sub(&H90S, ComSVSHFlg)      '---YSET
        ItemDisplay1Sub(&H93S, ComSVSHFlg)      '---SV3ON
    End Sub

    ''' <summary>
    ''' Unlike CH1AlarmDisplay2, this routine accepts only the case where bit &amp;H800 is set and
    ''' bit &amp;H1000 is clear. A MonOPUSE of &amp;H1000 alone therefore hides item &amp;H8E and
    ''' its dependents &amp;H8B, &amp;H91 and &amp;H94.
    ''' </summary>
    Public Sub CH1AlarmDisplay3(ByVal DeVno As Integer)
        '######################################################################
        ' SV3/4の場合、comopuseで表示、非表示制御を行う
        '######################################################################
        Dim ComOpUseFlg As Boolean

        Dim ComSVSHFlg As Boolean
        ComOpUseFlg = False
        ComSVSHFlg = False
        '--- SV3/4
        If ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then
            ComOpUseFlg = True
            ' The dependents follow setdata(DeVno, &H8E), but only after the MonOPUSE test has
            ' passed. Otherwise the flag stays False.
            If (setdata(DeVno, &H8ES) <> 0) Then
                ComSVSHFlg = True
            End If
        End If

        ItemDisplay1Sub(&H8ES, ComOpUseFlg)

        ItemDisplay1Sub(&H8BS, ComSVSHFlg)  '--- ALM
        ItemDisplay1Sub(&H91S, ComSVSHFlg)  '---YSET
        ItemDisplay1Sub(&H94S, ComSVSHFlg)  '---SV3ON

    End Sub
    ''' <summary>
    ''' Same single-case test as CH1AlarmDisplay3, applied to item &amp;H8F and its dependents
    ''' &amp;H8C, &amp;H92 and &amp;H95.
    ''' </summary>
    Public Sub CH1AlarmDisplay4(ByVal DeVno As Integer)
        '######################################################################
        ' SV3/4の場合、comopuseで表示、非表示制御を行う
        '######################################################################
        Dim ComOpUseFlg As Boolean
        Dim ComSVSHFlg As Boolean
        ComOpUseFlg = False
        ComSVSHFlg = False
        '--- SV4
        If ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then
            ComOpUseFlg = True
            If (setdata(DeVno, &H8FS) <> 0) Then
                ComSVSHFlg = True
            End If
        End If
        ItemDisplay1Sub(&H8FS, ComOpUseFlg)

        ItemDisplay1Sub(&H8CS, ComSVSHFlg)  '--- ALM
        ItemDisplay1Sub(&H92S, ComSVSHFlg)  '---YSET
        ItemDisplay1Sub(&H95S, ComSVSHFlg)  '---SV3ON
    End Sub

    ''' <summary>
    ''' Channel 2 counterpart of CH1AlarmDisplay. A zero at setdata index &amp;H62 hides items
    ''' &amp;H63, &amp;H64 and &amp;H4C, and any other value shows them.
    ''' </summary>
    Public Sub CH2AlarmDisplay(ByVal DevNo As Integer)

        '#######################################################
        ' ch2 alarm種類の表示切り替え
        ' bod2 の場合、メニュー、表示して頂いた方が良い
        ' 非表示　2008年04月
        '#######################################################
        Dim Data As Short
        Data = setdata(DevNo, &H62S)
        If Data = 0S Then
            ItemDisplay1Sub(&H63S, False)
            ItemDisplay1Sub(&H64S, False)
            ItemDisplay1Sub(&H4CS, False)
        Else
            ItemDisplay1Sub(&H63S, True)
            ItemDisplay1Sub(&H64S, True)
            ItemDisplay1Sub(&H4CS, True)
        End If
    End Sub


    ''' <summary>
    ''' Channel 2 version of CH1AlarmDisplay2. Item &amp;H9B is shown when exactly one of MonOPUSE
    ''' bits &amp;H800 and &amp;H1000 is set. Items &amp;H98, &amp;H9E and &amp;HA1 additionally
    ''' need setdata(DeVno, &amp;H9B) to be nonzero.
    ''' </summary>
    Public Sub CH2AlarmDisplay2(ByVal DeVno As Integer)
        '######################################################################
        ' SV3/4の場合、comopuseで表示、非表示制御を行う
        '######################################################################
        Dim ComOpUseFlg As Boolean
        Dim ComSVSHFlg As Boolean

        ComOpUseFlg = False
        ComSVSHFlg = False

        '--- SV3
        If ((MonOPUSE(DeVno) And &H800S) <> &H800S) And ((MonOPUSE(DeVno) And &H1000S) = &H1000S) Then
            ComOpUseFlg = True
            If (setdata(DeVno, &H9BS) <> 0) Then

                ComSVSHFlg = True
            End If
        ElseIf ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then
            ComOpUseFlg = True
            If (setdata(DeVno, &H9BS) <> 0) Then

                ComSVSHFlg = True
            End If
        End If

        ItemDisplay1Sub(&H9BS, ComOpUseFlg)

        ItemDisplay1Sub(&H98S, ComSVSHFlg)  '--- ALM
        ItemDisplay1Sub(&H9ES, ComSVSHFlg)  '---YSET
        ItemDisplay1Sub(&HA1S, ComSVSHFlg)  '---SV3ON
    End Sub

    ''' <summary>
    ''' Only the case with &amp;H800 set and &amp;H1000 clear enables item &amp;H9C. Its dependents
    ''' &amp;H99, &amp;H9F and &amp;HA2 also need setdata(DeVno, &amp;H9C) to be nonzero.
    ''' </summary>
    Public Sub CH2AlarmDisplay3(ByVal DeVno As Integer)
        '######################################################################
        ' SV3/4の場合、comopuseで表示、非表示制御を行う
        '######################################################################
        Dim ComOpUseFlg As Boolean

        Dim ComSVSHFlg As Boolean
        ComOpUseFlg = False
        ComSVSHFlg = False

        '--- SV3/4
        If ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then
            ComOpUseFlg = True
            If (setdata(DeVno, &H9CS) <> 0) Then

                ComSVSHFlg = True
            End If
        End If

        ItemDisplay1Sub(&H9CS, ComOpUseFlg)

        ItemDisplay1Sub(&H99S, ComSVSHFlg)  '--- ALM
        ItemDisplay1Sub(&H9FS, ComSVSHFlg)  '---YSET
        ItemDisplay1Sub(&HA2S, ComSVSHFlg)  '---SV3ON

    End Sub


    ''' <summary>
    ''' Same rule as CH2AlarmDisplay3, applied to item &amp;H9D and its dependents &amp;H9A,
    ''' &amp;HA0 and &amp;HA3.
    ''' </summary>
    Public Sub CH2AlarmDisplay4(ByVal DeVno As Integer)
        '######################################################################
        ' SV3/4の場合、comopuseで表示、非表示制御を行う
        '######################################################################
        Dim ComOpUseFlg As Boolean

        Dim ComSVSHFlg As Boolean
        ComOpUseFlg = False
        ComSVSHFlg = False

        '--- SV4
        If ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then
            ComOpUseFlg = True
            If (setdata(DeVno, &H9DS) <> 0) Then

                ComSVSHFlg = True
            End If
        End If

        ItemDisplay1Sub(&H9DS, ComOpUseFlg)

        ItemDisplay1Sub(&H9AS, ComSVSHFlg)  '--- ALM
        ItemDisplay1Sub(&HA0S, ComSVSHFlg)  '---YSET
        ItemDisplay1Sub(&HA3S, ComSVSHFlg)  '---SV3ON
    End Sub


    ''' <summary>
    ''' Item &amp;H96 is shown only when MonOPUSE has bit &amp;H800 set and bit &amp;H1000 clear. A
    ''' value of &amp;H1000 alone, both bits set, or neither bit set all hide it.
    ''' </summary>
    Public Sub CH1EVTDisplay1(ByVal DeVno As Integer)
        '######################################################################
        ' ch1
        ' comopuse = 1 を非表示の場合(DRにアライアスあり)
        '######################################################################
        Dim ComOpUseFlg As Boolean
        ComOpUseFlg = False

        If ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then '--- 非表示
            ComOpUseFlg = True
        End If

        ItemDisplay1Sub(&H96S, ComOpUseFlg)
    End Sub

    ''' <summary>
    ''' Item &amp;H97 uses the wider rule: it is shown when either bit is set alone. For example,
    ''' &amp;H800 or &amp;H1000 shows it, while &amp;H1800 or 0 hides it.
    ''' </summary>
    Public Sub CH1EVTDisplay2(ByVal DeVno As Integer)
        '######################################################################
        ' ch1
        ' comopuse = 1 のとき、表示
        '######################################################################
        Dim ComOpUseFlg As Boolean
        ComOpUseFlg = False

        If ((MonOPUSE(DeVno) And &H800S) <> &H800S) And ((MonOPUSE(DeVno) And &H1000S) = &H1000S) Then  '--- 表示
            ComOpUseFlg = True
        ElseIf ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then
            ComOpUseFlg = True
        End If

        ItemDisplay1Sub(&H97S, ComOpUseFlg)
    End Sub

    ''' <summary>
    ''' Channel 2 counterpart of CH1EVTDisplay1, controlling item &amp;HA4 with the narrower test
    ''' that requires &amp;H800 set and &amp;H1000 clear.
    ''' </summary>
    Public Sub CH2EVTDisplay1(ByVal DeVno As Integer)
        '######################################################################
        ' ch2
        ' comopuse = 1 を非表示の場合(DRにアライアスあり)
        '######################################################################
        Dim ComOpUseFlg As Boolean
        ComOpUseFlg = False

        If ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then '--- 非表示
            ComOpUseFlg = True
        End If

        ItemDisplay1Sub(&HA4S, ComOpUseFlg)
    End Sub

    ''' <summary>
    ''' Channel 2 counterpart of CH1EVTDisplay2, controlling item &amp;HA5 with the either-bit-alone
    ''' test.
    ''' </summary>
    Public Sub CH2EVTDisplay2(ByVal DeVno As Integer)
        '######################################################################
        ' ch2
        ' comopuse = 1 のとき、表示
        '######################################################################
        Dim ComOpUseFlg As Boolean
        ComOpUseFlg = False

        If ((MonOPUSE(DeVno) And &H800S) <> &H800S) And ((MonOPUSE(DeVno) And &H1000S) = &H1000S) Then  '--- 表示
            ComOpUseFlg = True
        ElseIf ((MonOPUSE(DeVno) And &H800S) = &H800S) And ((MonOPUSE(DeVno) And &H1000S) <> &H1000S) Then
            ComOpUseFlg = True
        End If

        ItemDisplay1Sub(&HA5S, ComOpUseFlg)
    End Sub
#End Region

    ''' <summary>
    ''' Items lists the Lbls indexes whose text is rebuilt for channel 1. ReDim Items(58) gives 59
    ''' slots, from 0 to 58. The list runs through label indexes 1 to &amp;H2A, then &amp;H2C and
    ''' &amp;H2D, then &amp;H8A to &amp;H97. Only text is changed here; visibility is left to the
    ''' other routines.
    ''' </summary>
    Public Sub CH1Display()
        Dim i As Short
        Dim Items() As Short
        '#############################################################
        '追加　2008年04月
        'bodとname 表示非表示
        '
        '#############################################################
        '###################################################################
        'LD-3000Eの場合はALM3,ALM4,xLOOP,UP,DOWNを非表示にする
        ReDim Items(58)
        Items(0) = 1S
        Items(1) = 2S
        Items(2) = 3S
        Items(3) = 4S
        Items(4) = 5S
        Items(5) = 6S
        Items(6) = 7S
        Items(7) = 8S
        Items(8) = 9S
        Items(9) = &HAS
        Items(&HAS) = &HBS
        Items(&HBS) = &HCS
        Items(&HCS) = &HDS
        Items(&HDS) = &HES
        Items(&HES) = &HFS
        Items(&HFS) = &H10S
        Items(&H10S) = &H11S
        Items(&H11S) = &H12S
        Items(&H12S) = &H13S
        Items(&H13S) = &H14S
        Items(&H14S) = &H15S
        Items(&H15S) = &H16S
        Items(&H16S) = &H17S
        Items(&H17S) = &H18S
        Items(&H18S) = &H19S
        Items(&H19S) = &H1AS
        Items(&H1AS) = &H1BS
        Items(&H1BS) = &H1CS
        Items(&H1CS) = &H1DS
        ' From this slot on, the position and the label index coincide. The earlier slots hold
        ' their position plus one, so index &H1D occupies two slots.
        Items(&H1DS) = &H1DS
        Items(&H1ES) = &H1ES
        Items(&H1FS) = &H1FS
        Items(&H20S) = &H20S
        Items(&H21S) = &H21S
        Items(&H22S) = &H22S
        Items(&H23S) = &H23S
        Items(&H24S) = &H24S
        Items(&H25S) = &H25S
        Items(&H26S) = &H26S
        Items(&H27S) = &H27S
        Items(&H28S) = &H28S
        Items(&H29S) = &H29S
        Items(&H2AS) = &H2AS
        ' The list jumps from &H2A to &H2C, so label &H2B is not refreshed by this routine.
        Items(&H2BS) = &H2CS
        Items(&H2CS) = &H2DS
        ' Slots &H2D to &H3A map to the label block &H8A to &H97, the same items that the alarm
        ' and event routines show and hide.
        Items(&H2DS) = &H8AS
        Items(&H2ES) = &H8BS
        Items(&H2FS) = &H8CS
        Items(&H30S) = &H8DS
        Items(&H31S) = &H8ES
        Items(&H32S) = &H8FS
        Items(&H33S) = &H90S
        Items(&H34S) = &H91S
        Items(&H35S) = &H92S
        Items(&H36S) = &H93S
        Items(&H37S) = &H94S
        Items(&H38S) = &H95S
        Items(&H39S) = &H96S
        Items(&H3AS) = &H97S
        ' When RD_VER_number(SelCh) is below 3, the loop stops UP entries short of the end. The
        ' labels at the tail of the list, which are from the &H8A to &H97 block, then keep their
        ' previous text. With Option Strict Off, the Integer bound is narrowed to the Short
        ' counter implicitly.
        If RD_VER_number(SelCh) < 3 Then
            For i = 0S To UBound(Items) - UP
                Lbls(Items(i)).Text = MakeTextdata(SelCh, Items(i))
            Next i
        Else
            For i = 0S To UBound(Items)
                Lbls(Items(i)).Text = MakeTextdata(SelCh, Items(i))
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Channel 2 label list with 51 slots, from 0 to 50. It holds indexes 66 to 68, 70 to 74, 76 to
    ''' 90, 96 to 107, 109, 110 and 152 to 165. It skips 69, 75, 91 to 95, 108 and 111 to 151, so
    ''' those labels are not refreshed here.
    ''' </summary>
    Public Sub CH2Display()
        Dim i As Short
        Dim Items() As Short
        '#############################################################
        '追加　2008年04月
        'bodとname 表示非表示
        '
        '#############################################################
        '###################################################################
        'LD-3000Eの場合はALM3,ALM4,xLOOP,UP,DOWNを非表示にする
        ReDim Items(50)
        Items(0) = 66S
        Items(1) = 67S
        Items(2) = 68S
        Items(3) = 70S
        Items(4) = 71S
        Items(5) = 72S
        Items(6) = 73S
        Items(7) = 74S
        Items(8) = 76S
        Items(9) = 77S
        Items(&HAS) = 78S
        Items(&HBS) = 79S
        Items(&HCS) = 80S
        Items(&HDS) = 81S
        Items(&HES) = 82S
        Items(&HFS) = 83S
        Items(&H10S) = 84S
        Items(&H11S) = 85S
        Items(&H12S) = 86S
        Items(&H13S) = 87S
        Items(&H14S) = 88S
        Items(&H15S) = 89S
        Items(&H16S) = 90S
        Items(&H17S) = 96S
        Items(&H18S) = 97S
        Items(&H19S) = 98S
        Items(&H1AS) = 99S
        Items(&H1BS) = 100S
        Items(&H1CS) = 101S
        Items(&H1DS) = 102S
        Items(&H1ES) = 103S
        Items(&H1FS) = 104S
        Items(&H20S) = 105S
        Items(&H21S) = 106S
        Items(&H22S) = 107S
        Items(&H23S) = 109S
        Items(&H24S) = 110S
        Items(&H25S) = 152S
        Items(&H26S) = 153S
        Items(&H27S) = 154S
        Items(&H28S) = 155S
        Items(&H29S) = 156S
        Items(&H2AS) = 157S
        Items(&H2BS) = 158S
        Items(&H2CS) = 159S
        Items(&H2DS) = 160S
        Items(&H2ES) = 161S
        Items(&H2FS) = 162S
        Items(&H30S) = 163S
        Items(&H31S) = 164S
        Items(&H32S) = 165S
        ' This uses the same firmware cutoff as CH1Display. Below 3, the last UP entries of the
        ' list, which are in the 152 to 165 range, are skipped.
        If RD_VER_number(SelCh) < 3 Then
            For i = 0S To UBound(Items) - UP
                Lbls(Items(i)).Text = MakeTextdata(SelCh, Items(i))
            Next i
        Else
            For i = 0S To UBound(Items)
                Lbls(Items(i)).Text = MakeTextdata(SelCh, Items(i))
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the text of the 18 labels from 46 to 63 for SelCh. No list is needed because the
    ''' indexes are contiguous, and visibility is not changed.
    ''' </summary>
    Public Sub OtherDisplay()
        Dim i As Short
        For i = 46S To 63S
            Lbls(i).Text = MakeTextdata(SelCh, i)
        Next
    End Sub
End Class
