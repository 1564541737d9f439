Partial Public Class MainForm
    ' InitializeComponent (MainForm.Designer.vb) and MainForm.ConfigAndSimulation.vb reach the
    ' controls through these accessors.

    Private Sub SetLabel1(ByVal v As Label)
        ' Only the reference passed in is stored. Nothing here adds the label to a Controls
        ' collection, wires events or disposes the label the field held before. The suffix 1 is
        ' not tied to the field: this writes sectionLabel3, which GetTitleLabel reads back.
        sectionLabel3 = v
    End Sub
    ''' <summary>
    ''' Returns whatever sectionLabel3 holds when called. It gives back the label passed to
    ''' SetLabel1 only if that call, or other code writing the field, ran first. Label is a class,
    ''' so the caller gets the same object, not a copy, and setting Text on it changes the label on
    ''' the form.
    ''' </summary>
    Private Function GetTitleLabel() As Label
        Return sectionLabel3
    End Function
    ''' <summary>
    ''' The accessor names run Label2 and Label3 while the fields are sectionLabel4 and
    ''' sectionLabel5, an offset of two. Check each pair here rather than reading the field from the
    ''' suffix.
    ''' </summary>
    Private Sub SetLabel2(ByVal v As Label)
        sectionLabel4 = v
    End Sub
    Private Function GetLabel2() As Label
        Return sectionLabel4
    End Function
    Private Sub SetLabel3(ByVal v As Label)
        sectionLabel5 = v
    End Sub
    ''' <summary>
    ''' GetVersionLabel further down returns this same sectionLabel5. Whatever SetLabel3 last stored
    ''' is what both getters hand back.
    ''' </summary>
    Private Function GetLabel3() As Label
        Return sectionLabel5
    End Function
    ''' <summary>
    ''' Button accessors keep their own numbering. SetButton34 holds configButton, SetButton44 holds
    ''' newConfigurationButton and SetButton51 holds quitButton; none of the numbers matches
    ''' anything in the field names.
    ''' </summary>
    Private Sub SetButton34(ByVal v As Button)
        configButton = v
    End Sub
    Private Function GetButton34() As Button
        Return configButton
    End Function
    Private Sub SetLabel4(ByVal v As Label)
        nameLabel = v
    End Sub
    Private Function GetLabel4() As Label
        Return nameLabel
    End Function
    Private Sub SetLabel5(ByVal v As Label)
        statusTextLabel = v
    End Sub
    Private Function GetLabel5() As Label
        Return statusTextLabel
    End Function
    ''' <summary>
    ''' Digital input value labels are spread across unordered suffixes: SetLabel212 writes input 0,
    ''' 202 input 1, 19 input 2, 18 input 3, 17 input 4, 16 input 5, 222 input 6, and this
    ''' SetLabel152 writes digitalInput7Label.
    ''' </summary>
    Private Sub SetLabel152(ByVal v As Label)
        digitalInput7Label = v
    End Sub
    Private Function GetLabel152() As Label
        Return digitalInput7Label
    End Function
    ''' <summary>
    ''' Analog input value labels run from SetLabel6 to SetLabel10 for inputs 0 to 4. Inputs 5, 6
    ''' and 7 then jump to suffixes 112, 122 and 13. This one stores input 0.
    ''' </summary>
    Private Sub SetLabel6(ByVal v As Label)
        analogInput0Label = v
    End Sub
    Private Function GetLabel6() As Label
        Return analogInput0Label
    End Function
    Private Sub SetLabel7(ByVal v As Label)
        analogInput1Label = v
    End Sub
    Private Function GetLabel7() As Label
        Return analogInput1Label
    End Function
    Private Sub SetLabel8(ByVal v As Label)
        analogInput2Label = v
    End Sub
    Private Function GetLabel8() As Label
        Return analogInput2Label
    End Function
    Private Sub SetLabel9(ByVal v As Label)
        analogInput3Label = v
    End Sub
    Private Function GetLabel9() As Label
        Return analogInput3Label
    End Function
    Private Sub SetLabel10(ByVal v As Label)
        analogInput4Label = v
    End Sub
    Private Function GetLabel10() As Label
        Return analogInput4Label
    End Function
    Private Sub SetLabel112(ByVal v As Label)
        analogInput5Label = v
    End Sub
    Private Function GetLabel112() As Label
        Return analogInput5Label
    End Function
    Private Sub SetLabel122(ByVal v As Label)
        analogInput6Label = v
    End Sub
    Private Function GetLabel122() As Label
        Return analogInput6Label
    End Function
    ''' <summary>
    ''' Digital input 2's text label sits here under suffix 132, apart from the SetLabel06 to
    ''' SetLabel12 run that holds the other seven digital input text labels.
    ''' </summary>
    Private Sub SetLabel132(ByVal v As Label)
        digitalInput2TextLabel = v
    End Sub
    Private Function GetLabel132() As Label
        Return digitalInput2TextLabel
    End Function
    ''' <summary>
    ''' Test button suffixes run against the fields: SetButtonThirteen writes testButton2, Twelve
    ''' writes testButton3, Eleven writes testButton4, this SetButton14 writes testButton5, Nine
    ''' writes testButton6 and Ten writes testButton7.
    ''' </summary>
    Private Sub SetButton14(ByVal v As Button)
        testButton5 = v
    End Sub
    Private Function GetButton14() As Button
        Return testButton5
    End Function
    ''' <summary>
    ''' DataView accessors are numbered 18, 32 and 23 for dataView1, dataView2 and dataView3. The
    ''' view is held by reference, so changes made to an instance returned by a getter act on the
    ''' one object stored in the field.
    ''' </summary>
    Private Sub SetDataView18(ByVal v As DataView)
        dataView1 = v
    End Sub
    Private Function GetDataView18() As DataView
        Return dataView1
    End Function
    ''' <summary>
    ''' Analog input text labels: SetLabel262 is input 0, 25 input 1, this SetLabel20 input 2, 21
    ''' input 3, 22 input 4, 23 input 5, 24 input 6 and 272 input 7.
    ''' </summary>
    Private Sub SetLabel20(ByVal v As Label)
        analogInput2TextLabel = v
    End Sub
    Private Function GetLabel20() As Label
        Return analogInput2TextLabel
    End Function
    Private Sub SetLabel212(ByVal v As Label)
        digitalInput0Label = v
    End Sub
    Private Function GetLabel212() As Label
        Return digitalInput0Label
    End Function
    Private Sub SetLabel22(ByVal v As Label)
        analogInput4TextLabel = v
    End Sub
    Private Function GetLabel22() As Label
        Return analogInput4TextLabel
    End Function
    Private Sub SetLabel23(ByVal v As Label)
        analogInput5TextLabel = v
    End Sub
    Private Function GetLabel23() As Label
        Return analogInput5TextLabel
    End Function
    ''' <summary>
    ''' Generic fields such as label32 and label33 keep their own number while the accessors carry
    ''' another, here 242 and 252. Search by field name when tracing which label a given setter
    ''' fills.
    ''' </summary>
    Private Sub SetLabel242(ByVal v As Label)
        label32 = v
    End Sub
    Private Function GetLabel242() As Label
        Return label32
    End Function
    Private Sub SetLabel252(ByVal v As Label)
        label33 = v
    End Sub
    Private Function GetLabel252() As Label
        Return label33
    End Function
    Private Sub SetLabel262(ByVal v As Label)
        analogInput0TextLabel = v
    End Sub
    Private Function GetLabel262() As Label
        Return analogInput0TextLabel
    End Function
    Private Sub SetLabel272(ByVal v As Label)
        analogInput7TextLabel = v
    End Sub
    Private Function GetLabel272() As Label
        Return analogInput7TextLabel
    End Function
    ''' <summary>
    ''' timer1 is reachable through SetTimer28 and GetTimer28. timer3 has a setter, SetRefreshTimer,
    ''' but no getter among these accessors.
    ''' </summary>
    Private Sub SetTimer28(ByVal v As Timer)
        timer1 = v
    End Sub
    Private Function GetTimer28() As Timer
        Return timer1
    End Function
    Private Sub SetLabel30(ByVal v As Label)
        label1 = v
    End Sub
    Private Function GetLabel30() As Label
        Return label1
    End Function
    ''' <summary>
    ''' cardConfigComboBox is the only ComboBox among these accessors. Like every setter here, this
    ''' one assigns without checking for Nothing. Passing Nothing clears the field, and later calls
    ''' to the getter then return Nothing.
    ''' </summary>
    Private Sub SetComboBox31(ByVal v As ComboBox)
        cardConfigComboBox = v
    End Sub
    Private Function GetComboBox31() As ComboBox
        Return cardConfigComboBox
    End Function
    Private Sub SetLabel352(ByVal v As Label)
        label43 = v
    End Sub
    Private Function GetLabel352() As Label
        Return label43
    End Function
    Private Sub SetLabel33(ByVal v As Label)
        label41 = v
    End Sub
    Private Function GetLabel33() As Label
        Return label41
    End Function
    ''' <summary>
    ''' The label fields are not numbered in order here: label8 sits between label41 and label45,
    ''' and SetLabel36 holds label8, not label36. label36 is written by SetLabel28.
    ''' </summary>
    Private Sub SetLabel36(ByVal v As Label)
        label8 = v
    End Sub
    Private Function GetLabel36() As Label
        Return label8
    End Function
    Private Sub SetLabel37(ByVal v As Label)
        label45 = v
    End Sub
    Private Function GetLabel37() As Label
        Return label45
    End Function
    Private Sub SetLabel382(ByVal v As Label)
        label46 = v
    End Sub
    Private Function GetLabel382() As Label
        Return label46
    End Function
    Private Sub SetLabel39(ByVal v As Label)
        label10 = v
    End Sub
    Private Function GetLabel39() As Label
        Return label10
    End Function
    Private Sub SetLabel402(ByVal v As Label)
        label11 = v
    End Sub
    Private Function GetLabel402() As Label
        Return label11
    End Function
    Private Sub SetLabel412(ByVal v As Label)
        label50 = v
    End Sub
    Private Function GetLabel412() As Label
        Return label50
    End Function
    Private Sub SetLabel42(ByVal v As Label)
        label13 = v
    End Sub
    Private Function GetLabel42() As Label
        Return label13
    End Function
    Private Sub SetLabel432(ByVal v As Label)
        label14 = v
    End Sub
    Private Function GetLabel432() As Label
        Return label14
    End Function
    Private Sub SetButton44(ByVal v As Button)
        newConfigurationButton = v
    End Sub
    Private Function GetButton44() As Button
        Return newConfigurationButton
    End Function
    ''' <summary>
    ''' SetCheckBox45 through SetCheckBox52 map to checkBox1 through checkBox8, an offset of 44. For
    ''' example, SetCheckBox48 stores checkBox4 and GetCheckBox48 reads it back.
    ''' </summary>
    Private Sub SetCheckBox45(ByVal v As CheckBox)
        checkBox1 = v
    End Sub
    Private Function GetCheckBox45() As CheckBox
        Return checkBox1
    End Function
    Private Sub SetCheckBox46(ByVal v As CheckBox)
        checkBox2 = v
    End Sub
    Private Function GetCheckBox46() As CheckBox
        Return checkBox2
    End Function
    Private Sub SetCheckBox47(ByVal v As CheckBox)
        checkBox3 = v
    End Sub
    Private Function GetCheckBox47() As CheckBox
        Return checkBox3
    End Function
    Private Sub SetCheckBox48(ByVal v As CheckBox)
        checkBox4 = v
    End Sub
    Private Function GetCheckBox48() As CheckBox
        Return checkBox4
    End Function
    Private Sub SetCheckBox49(ByVal v As CheckBox)
        checkBox5 = v
    End Sub
    Private Function GetCheckBox49() As CheckBox
        Return checkBox5
    End Function
    Private Sub SetCheckBox50(ByVal v As CheckBox)
        checkBox6 = v
    End Sub
    Private Function GetCheckBox50() As CheckBox
        Return checkBox6
    End Function
    Private Sub SetCheckBox51(ByVal v As CheckBox)
        checkBox7 = v
    End Sub
    Private Function GetCheckBox51() As CheckBox
        Return checkBox7
    End Function
    Private Sub SetCheckBox52(ByVal v As CheckBox)
        checkBox8 = v
    End Sub
    Private Function GetCheckBox52() As CheckBox
        Return checkBox8
    End Function
    ''' <summary>
    ''' Relay output text labels: SetLabel54 is relay 0, 55 relay 1, 60 relay 2, 59 relay 3, 58
    ''' relay 4, 57 relay 5, 562 relay 6, and this SetLabel532 is relay 7.
    ''' </summary>
    Private Sub SetLabel532(ByVal v As Label)
        relayOutput7TextLabel = v
    End Sub
    Private Function GetLabel532() As Label
        Return relayOutput7TextLabel
    End Function
    Private Sub SetLabel54(ByVal v As Label)
        relayOutput0TextLabel = v
    End Sub
    Private Function GetLabel54() As Label
        Return relayOutput0TextLabel
    End Function
    Private Sub SetLabel552(ByVal v As Label)
        label17 = v
    End Sub
    Private Function GetLabel552() As Label
        Return label17
    End Function
    Private Sub SetLabel562(ByVal v As Label)
        relayOutput6TextLabel = v
    End Sub
    Private Function GetLabel562() As Label
        Return relayOutput6TextLabel
    End Function
    Private Sub SetLabel57(ByVal v As Label)
        relayOutput5TextLabel = v
    End Sub
    Private Function GetLabel57() As Label
        Return relayOutput5TextLabel
    End Function
    Private Sub SetLabel58(ByVal v As Label)
        relayOutput4TextLabel = v
    End Sub
    Private Function GetLabel58() As Label
        Return relayOutput4TextLabel
    End Function
    Private Sub SetLabel59(ByVal v As Label)
        relayOutput3TextLabel = v
    End Sub
    Private Function GetLabel59() As Label
        Return relayOutput3TextLabel
    End Function
    Private Sub SetLabel60(ByVal v As Label)
        relayOutput2TextLabel = v
    End Sub
    Private Function GetLabel60() As Label
        Return relayOutput2TextLabel
    End Function
    Private Sub SetLabel612(ByVal v As Label)
        label76 = v
    End Sub
    Private Function GetLabel612() As Label
        Return label76
    End Function
    Private Sub SetLabel622(ByVal v As Label)
        label24 = v
    End Sub
    Private Function GetLabel622() As Label
        Return label24
    End Function
    Private Sub SetLabel63(ByVal v As Label)
        label25 = v
    End Sub
    Private Function GetLabel63() As Label
        Return label25
    End Function
    Private Sub SetLabel642(ByVal v As Label)
        label26 = v
    End Sub
    Private Function GetLabel642() As Label
        Return label26
    End Function
    ''' <summary>
    ''' SetLabel01 to SetLabel05 write label27 to label31 in order, an offset of 26. SetLabel01
    ''' stores label27 and SetLabel05 stores label31.
    ''' </summary>
    Private Sub SetLabel01(ByVal v As Label)
        label27 = v
    End Sub
    Private Function GetLabel01() As Label
        Return label27
    End Function
    Private Sub SetLabel02(ByVal v As Label)
        label28 = v
    End Sub
    Private Function GetLabel02() As Label
        Return label28
    End Function
    Private Sub SetLabel03(ByVal v As Label)
        label29 = v
    End Sub
    Private Function GetLabel03() As Label
        Return label29
    End Function
    Private Sub SetLabel04(ByVal v As Label)
        label30 = v
    End Sub
    Private Function GetLabel04() As Label
        Return label30
    End Function
    Private Sub SetLabel05(ByVal v As Label)
        label31 = v
    End Sub
    Private Function GetLabel05() As Label
        Return label31
    End Function
    ''' <summary>
    ''' This starts the SetLabel06 to SetLabel12 run of digital input text labels, in the order 7,
    ''' 0, 1, 6, 5, 4 and 3. Input 2's text label is under SetLabel132 instead.
    ''' </summary>
    Private Sub SetLabel06(ByVal v As Label)
        digitalInput7TextLabel = v
    End Sub
    Private Function GetLabel06() As Label
        Return digitalInput7TextLabel
    End Function
    Private Sub SetLabel07(ByVal v As Label)
        digitalInput0TextLabel = v
    End Sub
    Private Function GetLabel07() As Label
        Return digitalInput0TextLabel
    End Function
    Private Sub SetLabel08(ByVal v As Label)
        digitalInput1TextLabel = v
    End Sub
    Private Function GetLabel08() As Label
        Return digitalInput1TextLabel
    End Function
    Private Sub SetLabel09(ByVal v As Label)
        digitalInput6TextLabel = v
    End Sub
    Private Function GetLabel09() As Label
        Return digitalInput6TextLabel
    End Function
    Private Sub SetLabel102(ByVal v As Label)
        digitalInput5TextLabel = v
    End Sub
    Private Function GetLabel102() As Label
        Return digitalInput5TextLabel
    End Function
    Private Sub SetLabel11(ByVal v As Label)
        digitalInput4TextLabel = v
    End Sub
    Private Function GetLabel11() As Label
        Return digitalInput4TextLabel
    End Function
    Private Sub SetLabel12(ByVal v As Label)
        digitalInput3TextLabel = v
    End Sub
    Private Function GetLabel12() As Label
        Return digitalInput3TextLabel
    End Function
    Private Sub SetLabel13(ByVal v As Label)
        analogInput7Label = v
    End Sub
    Private Function GetLabel13() As Label
        Return analogInput7Label
    End Function
    ''' <summary>
    ''' serialNumberLabel is held here. GetSerialNumberBox near the end returns testButton2, a
    ''' Button, not this label, so the two names reach different controls.
    ''' </summary>
    Private Sub SetLabel15(ByVal v As Label)
        serialNumberLabel = v
    End Sub
    Private Function GetLabel15() As Label
        Return serialNumberLabel
    End Function
    Private Sub SetLabel16(ByVal v As Label)
        digitalInput5Label = v
    End Sub
    Private Function GetLabel16() As Label
        Return digitalInput5Label
    End Function
    Private Sub SetLabel17(ByVal v As Label)
        digitalInput4Label = v
    End Sub
    Private Function GetLabel17() As Label
        Return digitalInput4Label
    End Function
    Private Sub SetLabel18(ByVal v As Label)
        digitalInput3Label = v
    End Sub
    Private Function GetLabel18() As Label
        Return digitalInput3Label
    End Function
    Private Sub SetLabel19(ByVal v As Label)
        digitalInput2Label = v
    End Sub
    Private Function GetLabel19() As Label
        Return digitalInput2Label
    End Function
    Private Sub SetLabel202(ByVal v As Label)
        digitalInput1Label = v
    End Sub
    Private Function GetLabel202() As Label
        Return digitalInput1Label
    End Function
    Private Sub SetLabel21(ByVal v As Label)
        analogInput3TextLabel = v
    End Sub
    Private Function GetLabel21() As Label
        Return analogInput3TextLabel
    End Function
    Private Sub SetLabel14(ByVal v As Label)
        label48 = v
    End Sub
    Private Function GetLabel14() As Label
        Return label48
    End Function
    Private Sub SetLabel222(ByVal v As Label)
        digitalInput6Label = v
    End Sub
    Private Function GetLabel222() As Label
        Return digitalInput6Label
    End Function
    Private Sub SetLabel24(ByVal v As Label)
        analogInput6TextLabel = v
    End Sub
    Private Function GetLabel24() As Label
        Return analogInput6TextLabel
    End Function
    Private Sub SetLabel25(ByVal v As Label)
        analogInput1TextLabel = v
    End Sub
    Private Function GetLabel25() As Label
        Return analogInput1TextLabel
    End Function
    Private Sub SetLabel26(ByVal v As Label)
        label34 = v
    End Sub
    Private Function GetLabel26() As Label
        Return label34
    End Function
    Private Sub SetLabel27(ByVal v As Label)
        label35 = v
    End Sub
    Private Function GetLabel27() As Label
        Return label35
    End Function
    Private Sub SetLabel28(ByVal v As Label)
        label36 = v
    End Sub
    Private Function GetLabel28() As Label
        Return label36
    End Function
    Private Sub SetLabel29(ByVal v As Label)
        label37 = v
    End Sub
    Private Function GetLabel29() As Label
        Return label37
    End Function
    Private Sub SetLabel302(ByVal v As Label)
        label38 = v
    End Sub
    Private Function GetLabel302() As Label
        Return label38
    End Function
    Private Sub SetLabel31(ByVal v As Label)
        label39 = v
    End Sub
    Private Function GetLabel31() As Label
        Return label39
    End Function
    Private Sub SetLabel32(ByVal v As Label)
        label40 = v
    End Sub
    Private Function GetLabel32() As Label
        Return label40
    End Function
    Private Sub SetLabel332(ByVal v As Label)
        label7 = v
    End Sub
    Private Function GetLabel332() As Label
        Return label7
    End Function
    Private Sub SetLabel34(ByVal v As Label)
        label42 = v
    End Sub
    Private Function GetLabel34() As Label
        Return label42
    End Function
    Private Sub SetLabel35(ByVal v As Label)
        analogInputsLabel = v
    End Sub
    Private Function GetLabel35() As Label
        Return analogInputsLabel
    End Function
    Private Sub SetLabel362(ByVal v As Label)
        label44 = v
    End Sub
    Private Function GetLabel362() As Label
        Return label44
    End Function
    Private Sub SetLabel372(ByVal v As Label)
        label6 = v
    End Sub
    Private Function GetLabel372() As Label
        Return label6
    End Function
    ''' <summary>
    ''' SetLabel38 holds label9, while label38 itself is written by SetLabel302. A label's number
    ''' and its accessor's suffix often name different fields.
    ''' </summary>
    Private Sub SetLabel38(ByVal v As Label)
        label9 = v
    End Sub
    Private Function GetLabel38() As Label
        Return label9
    End Function
    Private Sub SetLabel44(ByVal v As Label)
        label52 = v
    End Sub
    Private Function GetLabel44() As Label
        Return label52
    End Function
    Private Sub SetLabel40(ByVal v As Label)
        label49 = v
    End Sub
    Private Function GetLabel40() As Label
        Return label49
    End Function
    Private Sub SetLabel41(ByVal v As Label)
        label12 = v
    End Sub
    Private Function GetLabel41() As Label
        Return label12
    End Function
    Private Sub SetLabel43(ByVal v As Label)
        label51 = v
    End Sub
    Private Function GetLabel43() As Label
        Return label51
    End Function
    Private Sub SetLabel45(ByVal v As Label)
        label53 = v
    End Sub
    Private Function GetLabel45() As Label
        Return label53
    End Function
    ''' <summary>
    ''' This field's setter and getter do not share a suffix. SetLabel51 stores
    ''' digitalInput0CounterLabel and GetLabel472 reads it; neither a SetLabel472 nor a GetLabel51
    ''' appears among these accessors.
    ''' </summary>
    Private Sub SetLabel51(ByVal v As Label)
        digitalInput0CounterLabel = v
    End Sub
    Private Function GetLabel472() As Label
        Return digitalInput0CounterLabel
    End Function
    Private Sub SetLabel46(ByVal v As Label)
        label54 = v
    End Sub
    Private Function GetLabel46() As Label
        Return label54
    End Function
    Private Sub SetLabel47(ByVal v As Label)
        label55 = v
    End Sub
    Private Function GetLabel47() As Label
        Return label55
    End Function
    Private Sub SetLabel48(ByVal v As Label)
        label56 = v
    End Sub
    Private Function GetLabel48() As Label
        Return label56
    End Function
    Private Sub SetLabel49(ByVal v As Label)
        label57 = v
    End Sub
    Private Function GetLabel49() As Label
        Return label57
    End Function
    Private Sub SetLabel50(ByVal v As Label)
        label58 = v
    End Sub
    Private Function GetLabel50() As Label
        Return label58
    End Function
    ''' <summary>
    ''' quitButton is held like every other control, by reference only. Wiring its Click handler or
    ''' closing the form is not done by either accessor.
    ''' </summary>
    Private Sub SetButton51(ByVal v As Button)
        quitButton = v
    End Sub
    Private Function GetButton51() As Button
        Return quitButton
    End Function
    Private Sub SetLabel52(ByVal v As Label)
        label59 = v
    End Sub
    Private Function GetLabel52() As Label
        Return label59
    End Function
    Private Sub SetLabel53(ByVal v As Label)
        label15 = v
    End Sub
    Private Function GetLabel53() As Label
        Return label15
    End Function
    Private Sub SetLabel542(ByVal v As Label)
        label16 = v
    End Sub
    Private Function GetLabel542() As Label
        Return label16
    End Function
    Private Sub SetLabel55(ByVal v As Label)
        relayOutput1TextLabel = v
    End Sub
    Private Function GetLabel55() As Label
        Return relayOutput1TextLabel
    End Function
    Private Sub SetLabel56(ByVal v As Label)
        label18 = v
    End Sub
    Private Function GetLabel56() As Label
        Return label18
    End Function
    Private Sub SetLabel572(ByVal v As Label)
        label19 = v
    End Sub
    Private Function GetLabel572() As Label
        Return label19
    End Function
    Private Sub SetLabel582(ByVal v As Label)
        label20 = v
    End Sub
    Private Function GetLabel582() As Label
        Return label20
    End Function
    Private Sub SetLabel592(ByVal v As Label)
        label21 = v
    End Sub
    Private Function GetLabel592() As Label
        Return label21
    End Function
    Private Sub SetLabel602(ByVal v As Label)
        label22 = v
    End Sub
    Private Function GetLabel602() As Label
        Return label22
    End Function
    Private Sub SetLabel61(ByVal v As Label)
        label23 = v
    End Sub
    Private Function GetLabel61() As Label
        Return label23
    End Function
    Private Sub SetLabel62(ByVal v As Label)
        label77 = v
    End Sub
    Private Function GetLabel62() As Label
        Return label77
    End Function
    Private Sub SetLabel632(ByVal v As Label)
        label78 = v
    End Sub
    Private Function GetLabel632() As Label
        Return label78
    End Function
    Private Sub SetLabel64(ByVal v As Label)
        label79 = v
    End Sub
    Private Function GetLabel64() As Label
        Return label79
    End Function
    Private Sub SetLabel65(ByVal v As Label)
        label80 = v
    End Sub
    Private Function GetLabel65() As Label
        Return label80
    End Function
    ''' <summary>
    ''' The LabelOne to LabelTen run changes purpose partway. One and Two hold label81 and label82,
    ''' while Three through Ten hold the relay setpoint labels.
    ''' </summary>
    Private Sub SetLabelOne(ByVal v As Label)
        label81 = v
    End Sub
    Private Function GetLabelOne() As Label
        Return label81
    End Function
    Private Sub SetLabelTwo(ByVal v As Label)
        label82 = v
    End Sub
    Private Function GetLabelTwo() As Label
        Return label82
    End Function
    ''' <summary>
    ''' Setpoint labels by relay: LabelTen is relay 0, Nine relay 1, Eight relay 2, Seven relay 3,
    ''' Six relay 4, Five relay 5, this LabelThree relay 6 and LabelFour relay 7.
    ''' </summary>
    Private Sub SetLabelThree(ByVal v As Label)
        relayOutput6SetpointLabel = v
    End Sub
    Private Function GetLabelThree() As Label
        Return relayOutput6SetpointLabel
    End Function
    Private Sub SetLabelFour(ByVal v As Label)
        relayOutput7SetpointLabel = v
    End Sub
    Private Function GetLabelFour() As Label
        Return relayOutput7SetpointLabel
    End Function
    Private Sub SetLabelFive(ByVal v As Label)
        relayOutput5SetpointLabel = v
    End Sub
    Private Function GetLabelFive() As Label
        Return relayOutput5SetpointLabel
    End Function
    Private Sub SetLabelSix(ByVal v As Label)
        relayOutput4SetpointLabel = v
    End Sub
    Private Function GetLabelSix() As Label
        Return relayOutput4SetpointLabel
    End Function
    Private Sub SetLabelSeven(ByVal v As Label)
        relayOutput3SetpointLabel = v
    End Sub
    Private Function GetLabelSeven() As Label
        Return relayOutput3SetpointLabel
    End Function
    Private Sub SetLabelEight(ByVal v As Label)
        relayOutput2SetpointLabel = v
    End Sub
    Private Function GetLabelEight() As Label
        Return relayOutput2SetpointLabel
    End Function
    Private Sub SetLabelNine(ByVal v As Label)
        relayOutput1SetpointLabel = v
    End Sub
    Private Function GetLabelNine() As Label
        Return relayOutput1SetpointLabel
    End Function
    Private Sub SetLabelTen(ByVal v As Label)
        relayOutput0SetpointLabel = v
    End Sub
    Private Function GetLabelTen() As Label
        Return relayOutput0SetpointLabel
    End Function
    ''' <summary>
    ''' Only the OpenFileDialog reference passes through these two methods. Neither of them shows
    ''' the dialog or reads the chosen file name.
    ''' </summary>
    Private Sub SetFileDialog(ByVal v As OpenFileDialog)
        openFileDialog = v
    End Sub
    Private Function GetFileDialog() As OpenFileDialog
        Return openFileDialog
    End Function
    ''' <summary>
    ''' Relay buttons ButtonOne to ButtonFive map to relays 0 to 4. After that the order breaks:
    ''' ButtonSix holds relay 7, ButtonSeven relay 5 and ButtonEight relay 6.
    ''' </summary>
    Private Sub SetButtonOne(ByVal v As Button)
        relayOutput0Button = v
    End Sub
    Private Function GetButtonOne() As Button
        Return relayOutput0Button
    End Function
    Private Sub SetButtonTwo(ByVal v As Button)
        relayOutput1Button = v
    End Sub
    Private Function GetButtonTwo() As Button
        Return relayOutput1Button
    End Function
    Private Sub SetButtonThree(ByVal v As Button)
        relayOutput2Button = v
    End Sub
    Private Function GetButtonThree() As Button
        Return relayOutput2Button
    End Function
    Private Sub SetButtonFour(ByVal v As Button)
        relayOutput3Button = v
    End Sub
    Private Function GetButtonFour() As Button
        Return relayOutput3Button
    End Function
    Private Sub SetButtonFive(ByVal v As Button)
        relayOutput4Button = v
    End Sub
    Private Function GetButtonFive() As Button
        Return relayOutput4Button
    End Function
    Private Sub SetButtonSix(ByVal v As Button)
        relayOutput7Button = v
    End Sub
    Private Function GetButtonSix() As Button
        Return relayOutput7Button
    End Function
    Private Sub SetButtonSeven(ByVal v As Button)
        relayOutput5Button = v
    End Sub
    Private Function GetButtonSeven() As Button
        Return relayOutput5Button
    End Function
    Private Sub SetButtonEight(ByVal v As Button)
        relayOutput6Button = v
    End Sub
    Private Function GetButtonEight() As Button
        Return relayOutput6Button
    End Function
    ''' <summary>
    ''' menuStrip holds the strip itself, and its items sit in separate fields below. Replacing the
    ''' strip through SetMenuStrip leaves logMenuItem and the other item fields pointing at whatever
    ''' items they held before.
    ''' </summary>
    Private Sub SetMenuStrip(ByVal v As MenuStrip)
        menuStrip = v
    End Sub
    Private Function GetMenuStrip() As MenuStrip
        Return menuStrip
    End Function
    ''' <summary>
    ''' Menu item words map as follows: One is logMenuItem, Two configMenuItem, Three
    ''' windowsMenuItem, Four helpMenuItem, Five viewLogMenuItem, Six startRecordingMenuItem, then
    ''' Seven to Ten are create, modify, delete and load.
    ''' </summary>
    Private Sub SetMenuItemOne(ByVal v As ToolStripMenuItem)
        logMenuItem = v
    End Sub
    Private Function GetMenuItemOne() As ToolStripMenuItem
        Return logMenuItem
    End Function
    Private Sub SetMenuItemFive(ByVal v As ToolStripMenuItem)
        viewLogMenuItem = v
    End Sub
    Private Function GetMenuItemFive() As ToolStripMenuItem
        Return viewLogMenuItem
    End Function
    Private Sub SetMenuItemSix(ByVal v As ToolStripMenuItem)
        startRecordingMenuItem = v
    End Sub
    Private Function GetMenuItemSix() As ToolStripMenuItem
        Return startRecordingMenuItem
    End Function
    Private Sub SetMenuItemTwo(ByVal v As ToolStripMenuItem)
        configMenuItem = v
    End Sub
    Private Function GetMenuItemTwo() As ToolStripMenuItem
        Return configMenuItem
    End Function
    Private Sub SetMenuItemSeven(ByVal v As ToolStripMenuItem)
        createMenuItem = v
    End Sub
    Private Function GetMenuItemSeven() As ToolStripMenuItem
        Return createMenuItem
    End Function
    Private Sub SetMenuItemEight(ByVal v As ToolStripMenuItem)
        modifyMenuItem = v
    End Sub
    Private Function GetMenuItemEight() As ToolStripMenuItem
        Return modifyMenuItem
    End Function
    Private Sub SetMenuItemNine(ByVal v As ToolStripMenuItem)
        deleteMenuItem = v
    End Sub
    Private Function GetMenuItemNine() As ToolStripMenuItem
        Return deleteMenuItem
    End Function
    Private Sub SetMenuItemTen(ByVal v As ToolStripMenuItem)
        loadMenuItem = v
    End Sub
    Private Function GetMenuItemTen() As ToolStripMenuItem
        Return loadMenuItem
    End Function
    Private Sub SetMenuItemThree(ByVal v As ToolStripMenuItem)
        windowsMenuItem = v
    End Sub
    Private Function GetMenuItemThree() As ToolStripMenuItem
        Return windowsMenuItem
    End Function
    Private Sub SetMenuItemFour(ByVal v As ToolStripMenuItem)
        helpMenuItem = v
    End Sub
    Private Function GetMenuItemFour() As ToolStripMenuItem
        Return helpMenuItem
    End Function
    ''' <summary>
    ''' timer3 is written here, but none of these accessors reads it back, unlike timer1, which
    ''' GetTimer28 returns.
    ''' </summary>
    Private Sub SetRefreshTimer(ByVal v As Timer)
        timer3 = v
    End Sub
    Private Sub SetLabelEleven(ByVal v As Label)
        serverStatusLabel = v
    End Sub
    Private Function GetLabelEleven() As Label
        Return serverStatusLabel
    End Function
    ''' <summary>
    ''' CheckBoxOne and CheckBoxTwo hold testOutput1CheckBox and testOutput2CheckBox. CheckBoxThree
    ''' to CheckBoxSix hold inputCheckBox1 to inputCheckBox4, an offset of two.
    ''' </summary>
    Private Sub SetCheckBoxOne(ByVal v As CheckBox)
        testOutput1CheckBox = v
    End Sub
    Private Function GetCheckBoxOne() As CheckBox
        Return testOutput1CheckBox
    End Function
    Private Sub SetCheckBoxTwo(ByVal v As CheckBox)
        testOutput2CheckBox = v
    End Sub
    Private Function GetCheckBoxTwo() As CheckBox
        Return testOutput2CheckBox
    End Function
    Private Sub SetLabelTwelve(ByVal v As Label)
        test61Label = v
    End Sub
    Private Function GetLabelTwelve() As Label
        Return test61Label
    End Function
    Private Sub SetCheckBoxThree(ByVal v As CheckBox)
        inputCheckBox1 = v
    End Sub
    Private Function GetCheckBoxThree() As CheckBox
        Return inputCheckBox1
    End Function
    Private Sub SetCheckBoxFour(ByVal v As CheckBox)
        inputCheckBox2 = v
    End Sub
    Private Function GetCheckBoxFour() As CheckBox
        Return inputCheckBox2
    End Function
    Private Sub SetCheckBoxFive(ByVal v As CheckBox)
        inputCheckBox3 = v
    End Sub
    Private Function GetCheckBoxFive() As CheckBox
        Return inputCheckBox3
    End Function
    Private Sub SetCheckBoxSix(ByVal v As CheckBox)
        inputCheckBox4 = v
    End Sub
    Private Function GetCheckBoxSix() As CheckBox
        Return inputCheckBox4
    End Function
    Private Sub SetDataView32(ByVal v As DataView)
        dataView2 = v
    End Sub
    Private Function GetDataView32() As DataView
        Return dataView2
    End Function
    Private Sub SetDataView23(ByVal v As DataView)
        dataView3 = v
    End Sub
    Private Function GetDataView23() As DataView
        Return dataView3
    End Function
    Private Sub SetButtonNine(ByVal v As Button)
        testButton6 = v
    End Sub
    Private Function GetButtonNine() As Button
        Return testButton6
    End Function
    Private Sub SetButtonTen(ByVal v As Button)
        testButton7 = v
    End Sub
    Private Function GetButtonTen() As Button
        Return testButton7
    End Function
    Private Sub SetButtonEleven(ByVal v As Button)
        testButton4 = v
    End Sub
    Private Function GetButtonEleven() As Button
        Return testButton4
    End Function
    Private Sub SetButtonTwelve(ByVal v As Button)
        testButton3 = v
    End Sub
    Private Function GetButtonTwelve() As Button
        Return testButton3
    End Function
    Private Sub SetButtonThirteen(ByVal v As Button)
        testButton2 = v
    End Sub
    Private Function GetButtonThirteen() As Button
        Return testButton2
    End Function
    Private Sub SetLabelFourteen(ByVal v As Label)
        powerCalcLabel = v
    End Sub
    Private Function GetLabelFourteen() As Label
        Return powerCalcLabel
    End Function
    ''' <summary>
    ''' The Dataset3 instance is stored in dataset31 under the suffix 29. The getter returns that
    ''' same instance, so data changed through it is seen by every holder of the reference.
    ''' </summary>
    Private Sub SetDataSet29(ByVal v As Dataset3)
        dataset31 = v
    End Sub
    Private Function GetDataSet29() As Dataset3
        Return dataset31
    End Function
    Private Sub SetButtonFourteen(ByVal v As Button)
        autoTopButton = v
    End Sub
    Private Function GetButtonFourteen() As Button
        Return autoTopButton
    End Function
    Private Sub SetCheckBoxSeven(ByVal v As CheckBox)
        ratiometricCheckBox = v
    End Sub
    Private Function GetCheckBoxSeven() As CheckBox
        Return ratiometricCheckBox
    End Function
    ''' <summary>
    ''' Analog unit labels count down as the words count up: LabelFifteen is unit 7, Sixteen unit 6,
    ''' Seventeen unit 5, and so on through TwentyTwo for unit 0.
    ''' </summary>
    Private Sub SetLabelFifteen(ByVal v As Label)
        analogUnit7Label = v
    End Sub
    Private Function GetLabelFifteen() As Label
        Return analogUnit7Label
    End Function
    Private Sub SetLabelSixteen(ByVal v As Label)
        analogUnit6Label = v
    End Sub
    ''' <summary>
    ''' The getter for analogUnit6Label is GetLabel442, not GetLabelSixteen. That name belongs to a
    ''' getter further down that returns logoButton as a Button.
    ''' </summary>
    Private Function GetLabel442() As Label
        Return analogUnit6Label
    End Function
    Private Sub SetLabelSeventeen(ByVal v As Label)
        analogUnit5Label = v
    End Sub
    Private Function GetLabelSeventeen() As Label
        Return analogUnit5Label
    End Function
    Private Sub SetLabelEighteen(ByVal v As Label)
        analogUnit4Label = v
    End Sub
    Private Function GetLabelEighteen() As Label
        Return analogUnit4Label
    End Function
    Private Sub SetLabelNineteen(ByVal v As Label)
        analogUnit3Label = v
    End Sub
    Private Function GetLabelNineteen() As Label
        Return analogUnit3Label
    End Function
    Private Sub SetLabelTwenty(ByVal v As Label)
        analogUnit2Label = v
    End Sub
    Private Function GetLabelTwenty() As Label
        Return analogUnit2Label
    End Function
    Private Sub SetLabelTwentyOne(ByVal v As Label)
        analogUnit1Label = v
    End Sub
    Private Function GetLabelTwentyOne() As Label
        Return analogUnit1Label
    End Function
    Private Sub SetLabelTwentyTwo(ByVal v As Label)
        analogUnit0Label = v
    End Sub
    Private Function GetLabelTwentyTwo() As Label
        Return analogUnit0Label
    End Function
    ''' <summary>
    ''' SetLabelThirteen follows TwentyTwo in this run but holds connectionLabel, which is not one
    ''' of the analog unit labels.
    ''' </summary>
    Private Sub SetLabelThirteen(ByVal v As Label)
        connectionLabel = v
    End Sub
    Private Function GetLabelThirteen() As Label
        Return connectionLabel
    End Function
    Private Sub SetButton19(ByVal v As Button)
        logoButton = v
    End Sub
    ''' <summary>
    ''' Reads the logoButton stored by SetButton19. The return type is Button despite Label in the
    ''' name, so callers get a Button and can only use it as one.
    ''' </summary>
    Private Function GetLabelSixteen() As Button
        Return logoButton
    End Function
    ''' <summary>
    ''' Returns the same testButton2 that GetButtonThirteen returns. SetButtonThirteen is the only
    ''' setter here that changes what either getter hands back.
    ''' </summary>
    Private Function GetSerialNumberBox() As Button
        Return testButton2
    End Function
    ''' <summary>
    ''' Returns testButton3, the same field GetButtonTwelve reads. SetButtonTwelve decides what both
    ''' getters return.
    ''' </summary>
    Private Function GetTestPanel() As Button
        Return testButton3
    End Function
    ''' <summary>
    ''' Returns testButton6, the same field GetButtonNine reads. SetButtonNine is the only setter
    ''' here that writes it.
    ''' </summary>
    Private Function GetBoardUpdateButton() As Button
        Return testButton6
    End Function
    ''' <summary>
    ''' This is a second getter for sectionLabel5 beside GetLabel3. It has no setter of its own, so
    ''' SetLabel3 decides what it returns.
    ''' </summary>
    Private Function GetVersionLabel() As Label
        Return sectionLabel5
    End Function
    ''' <summary>
    ''' Returns dataView2, as GetDataView32 does. SetDataView32 is the only accessor here that
    ''' changes what either getter returns.
    ''' </summary>
    Private Function GetDataView11() As DataView
        Return dataView2
    End Function

End Class
