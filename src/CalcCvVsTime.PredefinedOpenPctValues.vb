' Builds a fixed catalogue of curves that pair an open percentage with a CV percentage, and loads
' their names into the cmb_PreDefinedValues drop-down. PredefinedCVVsOpenPctValuesLoad reuses one
' OpenPctProfilesValues structure, filling in a display name, an OpenPctProfileEnum member and two
' parallel arrays, OpenPercent and CVPercent. It then adds that structure to
' PreDefinedCVVsTimeValuesList under the same enum member. The first entry is a "** None Selected
' **" placeholder with empty arrays, and six curves follow it. Only after all seven Add calls does
' the method walk the list's Values and hand each name and enum member to the combo between
' BindStart and BindEnd, so the combo can offer only what the list already holds.
Partial Class CalcCvVsTime
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Fills PreDefinedCVVsTimeValuesList and binds cmb_PreDefinedValues to it in one pass, so the
  ''' combo has no predefined entries until this method has run. The seven Add calls use seven
  ''' different enum members as keys. The entries are added in this order: None Selected, Equal
  ''' Percentage 5%, Ball, Butterfly, Plug, Globe, Quick Opening.
  ''' </summary>
  Public Sub PredefinedCVVsOpenPctValuesLoad()
    ' Declared without New and then written field by field, which only works because
    ' OpenPctProfilesValues is a value type: the variable holds its fields directly and starts
    ' with default values. The same variable is reused for every entry. Each Add stores a copy of
    ' the structure as it stands at that moment, so later writes to Name or OpenPctProfile do not
    ' reach entries that were already added.
    Dim PredefinedCVVsOpenPctValuesStruct As OpenPctProfilesValues


    With PredefinedCVVsOpenPctValuesStruct
      ' This exact string is what AFTListAdd later receives as the placeholder's text in the
      ' combo.
      .Name = "** None Selected **"
      ' The placeholder is keyed by OpenPctProfileOptionPreDefined, the only key in this method
      ' that has no curve data. Reading the list under this key returns a name and two empty
      ' arrays rather than data points.
      .OpenPctProfile = OpenPctProfileEnum.OpenPctProfileOptionPreDefined
      ' ReDim with upper bound -1 creates a zero-length array, not Nothing. For this entry, Length
      ' reads 0 and a loop from 0 to UBound (-1) runs zero times. Both arrays get this shape,
      ' which keeps the rule, held by every entry here, that OpenPercent and CVPercent have the
      ' same length.
      ReDim .OpenPercent(-1)
      ReDim .CVPercent(-1)
    End With
    ' The structure is copied into the list here. The arrays inside the copy are references, so
    ' the stored entry stays tied to whichever arrays the fields pointed at when Add ran. That is
    ' why every later block starts with a fresh ReDim.
    PreDefinedCVVsTimeValuesList.Add(OpenPctProfileEnum.OpenPctProfileOptionPreDefined, PredefinedCVVsOpenPctValuesStruct)

    With PredefinedCVVsOpenPctValuesStruct
      .Name = "Equal Percentage 5%"
      .OpenPctProfile = OpenPctProfileEnum.OpenPctProfilePreDefinedEqual
      ' ReDim allocates a new 86-element array (indices 0 to 85) instead of writing into the old
      ' one. The placeholder stored by the previous Add still references the earlier array. If
      ' this block wrote into whatever array the field already held, it would alter entries
      ' already in the list. Plain ReDim, without Preserve, also starts the array at zeros, so
      ' every element below is set explicitly.
      ReDim .OpenPercent(85)
      ' Index 0 pairs 0 open with 0 CV, and the last index pairs 100 with 100. All six curves are
      ' pinned to both ends of the 0 to 100 range in this way.
      .OpenPercent(0) = 0
      ' No point lies between 0 and 18.475859 open, so the first segment of this curve is much
      ' wider than the rest. From index 1 onward the open percentage grows by about 1.1303 per
      ' index, for example 19.606155 - 18.475859 = 1.130296.
      .OpenPercent(1) = 18.475859
      .OpenPercent(2) = 19.606155
      .OpenPercent(3) = 20.736450
      .OpenPercent(4) = 21.866747
      .OpenPercent(5) = 22.997044
      .OpenPercent(6) = 24.127338
      .OpenPercent(7) = 25.257635
      .OpenPercent(8) = 26.387932
      .OpenPercent(9) = 27.518227
      .OpenPercent(10) = 28.648523
      .OpenPercent(11) = 29.778820
      .OpenPercent(12) = 30.909115
      .OpenPercent(13) = 32.039410
      .OpenPercent(14) = 33.169710
      .OpenPercent(15) = 34.300003
      .OpenPercent(16) = 35.430298
      .OpenPercent(17) = 36.560596
      .OpenPercent(18) = 37.690890
      .OpenPercent(19) = 38.821186
      .OpenPercent(20) = 39.951485
      .OpenPercent(21) = 41.081780
      .OpenPercent(22) = 42.212074
      .OpenPercent(23) = 43.342373
      .OpenPercent(24) = 44.472668
      .OpenPercent(25) = 45.602962
      .OpenPercent(26) = 46.733260
      .OpenPercent(27) = 47.863556
      .OpenPercent(28) = 48.993850
      .OpenPercent(29) = 50.124150
      .OpenPercent(30) = 51.254444
      .OpenPercent(31) = 52.384740
      .OpenPercent(32) = 53.515038
      .OpenPercent(33) = 54.645332
      .OpenPercent(34) = 55.775627
      .OpenPercent(35) = 56.905926
      .OpenPercent(36) = 58.036220
      .OpenPercent(37) = 59.166515
      .OpenPercent(38) = 60.296814
      .OpenPercent(39) = 61.427110
      .OpenPercent(40) = 62.557404
      .OpenPercent(41) = 63.687702
      .OpenPercent(42) = 64.818000
      .OpenPercent(43) = 65.948296
      .OpenPercent(44) = 67.078590
      .OpenPercent(45) = 68.208885
      ' The steps here are not perfectly even: 69.242850 - 68.208885 = 1.033965, then 70.469475 -
      ' 69.242850 = 1.226625. An open percentage therefore has to be read from the array rather
      ' than computed from its index.
      .OpenPercent(46) = 69.242850
      .OpenPercent(47) = 70.469475
      .OpenPercent(48) = 71.599770
      .OpenPercent(49) = 72.730070
      .OpenPercent(50) = 73.860370
      .OpenPercent(51) = 74.990660
      .OpenPercent(52) = 76.120960
      .OpenPercent(53) = 77.251250
      .OpenPercent(54) = 78.381546
      .OpenPercent(55) = 79.511850
      .OpenPercent(56) = 80.642140
      ' From this index the open steps narrow, for example 81.721060 - 80.642140 = 1.078920 here
      ' and 94.308450 - 93.794680 = 0.513770 at index 74. The points crowd toward the fully open
      ' end of this curve.
      .OpenPercent(57) = 81.721060
      .OpenPercent(58) = 82.748604
      .OpenPercent(59) = 83.724770
      .OpenPercent(60) = 84.649550
      .OpenPercent(61) = 85.574340
      .OpenPercent(62) = 86.499130
      .OpenPercent(63) = 87.372540
      .OpenPercent(64) = 88.143196
      .OpenPercent(65) = 88.862480
      .OpenPercent(66) = 89.581760
      .OpenPercent(67) = 90.249660
      .OpenPercent(68) = 90.866180
      .OpenPercent(69) = 91.482710
      .OpenPercent(70) = 92.099236
      .OpenPercent(71) = 92.715760
      .OpenPercent(72) = 93.28091
      .OpenPercent(73) = 93.794680
      .OpenPercent(74) = 94.308450
      .OpenPercent(75) = 94.77084
      .OpenPercent(76) = 95.233240
      .OpenPercent(77) = 95.747010
      .OpenPercent(78) = 96.260780
      .OpenPercent(79) = 96.774550
      .OpenPercent(80) = 97.288320
      .OpenPercent(81) = 97.802090
      .OpenPercent(82) = 98.264490
      .OpenPercent(83) = 98.726875
      .OpenPercent(84) = 99.542060
      .OpenPercent(85) = 100
      ' CVPercent gets its own fresh array with the same upper bound as OpenPercent. Element i of
      ' one array pairs with element i of the other, so the two ReDim bounds in a block must
      ' change together whenever a point is added or removed.
      ReDim .CVPercent(85)
      ' Reading across both arrays gives points such as index 30, 51.254444 open with 6.638165 CV,
      ' and index 60, 84.649550 open with 45.224316 CV. In this curve, about half the travel
      ' yields under 7 percent of CV.
      .CVPercent(0) = 0
      .CVPercent(1) = 0.8457069
      .CVPercent(2) = 1.0372286
      .CVPercent(3) = 1.1360070
      .CVPercent(4) = 1.3042686
      .CVPercent(5) = 1.4136387
      .CVPercent(6) = 1.5566611
      .CVPercent(7) = 1.7249229
      .CVPercent(8) = 1.8679453
      .CVPercent(9) = 2.0277940
      .CVPercent(10) = 2.1792295
      .CVPercent(11) = 2.2465340
      .CVPercent(12) = 2.4905136
      .CVPercent(13) = 2.6335360
      .CVPercent(14) = 2.8354502
      .CVPercent(15) = 2.9616466
      .CVPercent(16) = 3.1467342
      ' Indices 17 and 18 hold the same CV value, 3.1887999. Here the CV column stays level
      ' between two different open percentages instead of rising.
      .CVPercent(17) = 3.1887999
      .CVPercent(18) = 3.1887999
      .CVPercent(19) = 3.3318222
      .CVPercent(20) = 3.4327793
      .CVPercent(21) = 3.5758016
      .CVPercent(22) = 3.7777157
      .CVPercent(23) = 3.996456
      .CVPercent(24) = 4.2572618
      .CVPercent(25) = 4.5601325
      .CVPercent(26) = 4.896656
      .CVPercent(27) = 5.275245
      .CVPercent(28) = 5.687486
      .CVPercent(29) = 6.1333795
      .CVPercent(30) = 6.638165
      .CVPercent(31) = 7.151363
      .CVPercent(32) = 7.731866
      .CVPercent(33) = 8.346021
      .CVPercent(34) = 9.019068
      .CVPercent(35) = 9.73418
      .CVPercent(36) = 10.4577055
      .CVPercent(37) = 11.256948
      .CVPercent(38) = 12.089844
      .CVPercent(39) = 12.981631
      .CVPercent(40) = 13.898658
      .CVPercent(41) = 14.899815
      .CVPercent(42) = 15.934625
      .CVPercent(43) = 17.019913
      .CVPercent(44) = 18.180918
      .CVPercent(45) = 19.375576
      .CVPercent(46) = 20.5
      .CVPercent(47) = 21.933155
      .CVPercent(48) = 23.329727
      .CVPercent(49) = 24.751537
      .CVPercent(50) = 26.282719
      .CVPercent(51) = 27.881207
      .CVPercent(52) = 29.55541
      .CVPercent(53) = 31.305332
      .CVPercent(54) = 33.12256
      .CVPercent(55) = 35.057568
      .CVPercent(56) = 37.11036
      .CVPercent(57) = 39.12361
      .CVPercent(58) = 41.18734
      .CVPercent(59) = 43.219196
      .CVPercent(60) = 45.224316
      .CVPercent(61) = 47.34254
      .CVPercent(62) = 49.57388
      .CVPercent(63) = 51.797504
      .CVPercent(64) = 53.836777
      .CVPercent(65) = 55.846302
      .CVPercent(66) = 57.961594
      .CVPercent(67) = 60.01078
      .CVPercent(68) = 62.031322
      .CVPercent(69) = 64.12898
      .CVPercent(70) = 66.35004
      .CVPercent(71) = 68.70991
      .CVPercent(72) = 70.94947
      .CVPercent(73) = 73.115
      .CVPercent(74) = 75.447105
      .CVPercent(75) = 77.3859
      .CVPercent(76) = 79.40799
      .CVPercent(77) = 81.592026
      .CVPercent(78) = 83.77606
      .CVPercent(79) = 85.97861
      .CVPercent(80) = 88.125626
      .CVPercent(81) = 90.3837
      .CVPercent(82) = 92.30862
      .CVPercent(83) = 94.32607
      .CVPercent(84) = 98.39974
      ' Matches the 100 at OpenPercent(85), which closes the Equal Percentage curve at its top
      ' end.
      .CVPercent(85) = 100
    End With
    ' The key passed here equals the value just set on .OpenPctProfile. The same match holds for
    ' every Add in this method, so an entry's key and its OpenPctProfile field always name the
    ' same enum member.
    PreDefinedCVVsTimeValuesList.Add(OpenPctProfileEnum.OpenPctProfilePreDefinedEqual, PredefinedCVVsOpenPctValuesStruct)

    With PredefinedCVVsOpenPctValuesStruct
      ' Overwriting Name and OpenPctProfile does not affect the stored Equal Percentage entry,
      ' because those fields were copied into the list by value. Only the arrays need fresh
      ' ReDims.
      .Name = "Ball"
      .OpenPctProfile = OpenPctProfileEnum.OpenPctProfilePreDefinedBall
      ' A new 92-element array (indices 0 to 91). Writing into the 86-element array left from the
      ' previous block would alter the stored Equal Percentage entry. It would also fail with
      ' IndexOutOfRangeException at index 86.
      ReDim .OpenPercent(91)
      .OpenPercent(0) = 0
      ' The Ball open column also climbs in steps of about 1.1303, up to 77.66227 at index 60.
      ' From there the steps narrow, for example 78.74119 - 77.66227 = 1.07892.
      .OpenPercent(1) = 10.974803
      .OpenPercent(2) = 12.105099
      .OpenPercent(3) = 13.235395
      .OpenPercent(4) = 14.365691
      .OpenPercent(5) = 15.495987
      .OpenPercent(6) = 16.626284
      .OpenPercent(7) = 17.756578
      .OpenPercent(8) = 18.886875
      .OpenPercent(9) = 20.017172
      .OpenPercent(10) = 21.147467
      .OpenPercent(11) = 22.277763
      .OpenPercent(12) = 23.40806
      .OpenPercent(13) = 24.538355
      .OpenPercent(14) = 25.668652
      .OpenPercent(15) = 26.798948
      .OpenPercent(16) = 27.929243
      .OpenPercent(17) = 29.05954
      .OpenPercent(18) = 30.189837
      .OpenPercent(19) = 31.320131
      .OpenPercent(20) = 32.450428
      .OpenPercent(21) = 33.580723
      .OpenPercent(22) = 34.71102
      .OpenPercent(23) = 35.841316
      .OpenPercent(24) = 36.97161
      .OpenPercent(25) = 38.10191
      .OpenPercent(26) = 39.232204
      .OpenPercent(27) = 40.3625
      .OpenPercent(28) = 41.492798
      .OpenPercent(29) = 42.623093
      .OpenPercent(30) = 43.753387
      .OpenPercent(31) = 44.883686
      .OpenPercent(32) = 46.01398
      .OpenPercent(33) = 47.144276
      .OpenPercent(34) = 48.274574
      .OpenPercent(35) = 49.40487
      .OpenPercent(36) = 50.535164
      .OpenPercent(37) = 51.665462
      .OpenPercent(38) = 52.795757
      .OpenPercent(39) = 53.926052
      .OpenPercent(40) = 55.05635
      .OpenPercent(41) = 56.186646
      .OpenPercent(42) = 57.31694
      .OpenPercent(43) = 58.44724
      .OpenPercent(44) = 59.577534
      .OpenPercent(45) = 60.70783
      .OpenPercent(46) = 61.838127
      .OpenPercent(47) = 62.968422
      .OpenPercent(48) = 64.09872
      .OpenPercent(49) = 65.22901
      .OpenPercent(50) = 66.35931
      .OpenPercent(51) = 67.48961
      .OpenPercent(52) = 68.6199
      .OpenPercent(53) = 69.7502
      .OpenPercent(54) = 70.88049
      .OpenPercent(55) = 72.01079
      .OpenPercent(56) = 73.14108
      .OpenPercent(57) = 74.271385
      .OpenPercent(58) = 75.40168
      .OpenPercent(59) = 76.531975
      .OpenPercent(60) = 77.66227
      .OpenPercent(61) = 78.74119
      .OpenPercent(62) = 79.76873
      .OpenPercent(63) = 80.744896
      .OpenPercent(64) = 81.61831
      .OpenPercent(65) = 82.44034
      .OpenPercent(66) = 83.262375
      .OpenPercent(67) = 84.03303
      .OpenPercent(68) = 84.75231
      .OpenPercent(69) = 85.42021
      .OpenPercent(70) = 86.036736
      .OpenPercent(71) = 86.65326
      .OpenPercent(72) = 87.21841
      .OpenPercent(73) = 87.73218
      .OpenPercent(74) = 88.24595
      .OpenPercent(75) = 88.75972
      .OpenPercent(76) = 89.27349
      .OpenPercent(77) = 89.78726
      .OpenPercent(78) = 90.30103
      .OpenPercent(79) = 90.86618
      .OpenPercent(80) = 91.48271
      .OpenPercent(81) = 92.099236
      .OpenPercent(82) = 92.71576
      .OpenPercent(83) = 93.38366
      .OpenPercent(84) = 94.10294
      .OpenPercent(85) = 94.80937
      .OpenPercent(86) = 95.284615
      .OpenPercent(87) = 96.31216
      .OpenPercent(88) = 97.3397
      .OpenPercent(89) = 98.41862
      .OpenPercent(90) = 99.53521
      .OpenPercent(91) = 100
      ' Sized to the same upper bound, 91, as this block's OpenPercent, so each of the 92 open
      ' values has a CV partner.
      ReDim .CVPercent(91)
      .CVPercent(0) = 0
      .CVPercent(1) = 0.9340929
      .CVPercent(2) = 1.14442
      .CVPercent(3) = 1.3463341
      .CVPercent(4) = 1.4977696
      .CVPercent(5) = 1.7249229
      .CVPercent(6) = 1.9436631
      .CVPercent(7) = 2.111925
      .CVPercent(8) = 2.423209
      .CVPercent(9) = 2.61671
      .CVPercent(10) = 2.9027548
      .CVPercent(11) = 3.1551473
      .CVPercent(12) = 3.2729306
      .CVPercent(13) = 3.4496055
      .CVPercent(14) = 3.7426612
      .CVPercent(15) = 3.9824343
      .CVPercent(16) = 4.215196
      .CVPercent(17) = 4.501241
      .CVPercent(18) = 4.795699
      .CVPercent(19) = 5.090157
      .CVPercent(20) = 5.4435067
      .CVPercent(21) = 5.7127256
      .CVPercent(22) = 6.040836
      .CVPercent(23) = 6.3773594
      .CVPercent(24) = 6.7054696
      .CVPercent(25) = 7.0756454
      .CVPercent(26) = 7.4121685
      .CVPercent(27) = 7.7991705
      .CVPercent(28) = 8.1861725
      .CVPercent(29) = 8.564761
      .CVPercent(30) = 8.960176
      .CVPercent(31) = 9.364004
      .CVPercent(32) = 9.784658
      .CVPercent(33) = 10.213726
      .CVPercent(34) = 10.625967
      .CVPercent(35) = 11.088687
      .CVPercent(36) = 11.509341
      .CVPercent(37) = 11.980474
      .CVPercent(38) = 12.443193
      .CVPercent(39) = 12.956392
      .CVPercent(40) = 13.553721
      .CVPercent(41) = 14.201529
      .CVPercent(42) = 14.899815
      .CVPercent(43) = 15.64858
      .CVPercent(44) = 16.456236
      .CVPercent(45) = 17.322783
      .CVPercent(46) = 18.239809
      .CVPercent(47) = 19.198902
      .CVPercent(48) = 20.250538
      .CVPercent(49) = 21.369478
      ' Example pairs for Ball: index 50 is 66.35931 open with 22.52207 CV, and index 80 is
      ' 91.48271 open with 79.953995 CV.
      .CVPercent(50) = 22.52207
      .CVPercent(51) = 23.750381
      .CVPercent(52) = 25.079649
      .CVPercent(53) = 26.434155
      .CVPercent(54) = 27.906445
      .CVPercent(55) = 29.437626
      .CVPercent(56) = 31.019287
      .CVPercent(57) = 32.760796
      .CVPercent(58) = 34.59485
      .CVPercent(59) = 36.496204
      .CVPercent(60) = 38.55741
      .CVPercent(61) = 40.62282
      .CVPercent(62) = 42.732826
      .CVPercent(63) = 44.802723
      .CVPercent(64) = 46.800133
      .CVPercent(65) = 48.77826
      .CVPercent(66) = 50.860497
      .CVPercent(67) = 52.924557
      .CVPercent(68) = 54.960526
      .CVPercent(69) = 56.98768
      .CVPercent(70) = 58.900253
      .CVPercent(71) = 60.95164
      .CVPercent(72) = 63.231308
      .CVPercent(73) = 65.415344
      .CVPercent(74) = 67.54385
      .CVPercent(75) = 69.67236
      .CVPercent(76) = 71.68983
      .CVPercent(77) = 73.70728
      .CVPercent(78) = 75.68772
      .CVPercent(79) = 77.74837
      .CVPercent(80) = 79.953995
      .CVPercent(81) = 82.08251
      .CVPercent(82) = 84.16475
      .CVPercent(83) = 86.28004
      .CVPercent(84) = 88.44821
      .CVPercent(85) = 90.46931
      .CVPercent(86) = 92.29817
      .CVPercent(87) = 94.36062
      .CVPercent(88) = 96.35278
      .CVPercent(89) = 97.94538
      .CVPercent(90) = 98.85865
      .CVPercent(91) = 100
    End With
    ' Stored under OpenPctProfilePreDefinedBall. Its arrays are the ones allocated by this block's
    ' two ReDims, so the Butterfly block below cannot reach them.
    PreDefinedCVVsTimeValuesList.Add(OpenPctProfileEnum.OpenPctProfilePreDefinedBall, PredefinedCVVsOpenPctValuesStruct)

    With PredefinedCVVsOpenPctValuesStruct
      .Name = "Butterfly"
      .OpenPctProfile = OpenPctProfileEnum.OpenPctProfilePreDefinedButterfly
      ' A new 84-element array (indices 0 to 83). The Butterfly curve has the fewest points of the
      ' six curves, so its arrays must not be assumed as long as the others.
      ReDim .OpenPercent(83)
      .OpenPercent(0) = 0
      .OpenPercent(1) = 11.077558
      .OpenPercent(2) = 12.207853
      .OpenPercent(3) = 13.338149
      .OpenPercent(4) = 14.468446
      .OpenPercent(5) = 15.598742
      .OpenPercent(6) = 16.729038
      .OpenPercent(7) = 17.859333
      .OpenPercent(8) = 18.98963
      .OpenPercent(9) = 20.119926
      .OpenPercent(10) = 21.250221
      .OpenPercent(11) = 22.380518
      .OpenPercent(12) = 23.510815
      .OpenPercent(13) = 24.64111
      .OpenPercent(14) = 25.771406
      .OpenPercent(15) = 26.901703
      .OpenPercent(16) = 28.031998
      .OpenPercent(17) = 29.162294
      .OpenPercent(18) = 30.292591
      .OpenPercent(19) = 31.422886
      .OpenPercent(20) = 32.55318
      .OpenPercent(21) = 33.68348
      .OpenPercent(22) = 34.813774
      .OpenPercent(23) = 35.94407
      .OpenPercent(24) = 37.074368
      .OpenPercent(25) = 38.204662
      .OpenPercent(26) = 39.334957
      .OpenPercent(27) = 40.465256
      .OpenPercent(28) = 41.59555
      .OpenPercent(29) = 42.725845
      .OpenPercent(30) = 43.856144
      .OpenPercent(31) = 44.98644
      .OpenPercent(32) = 46.116734
      .OpenPercent(33) = 47.247032
      .OpenPercent(34) = 48.377327
      .OpenPercent(35) = 49.50762
      .OpenPercent(36) = 50.63792
      .OpenPercent(37) = 51.768215
      .OpenPercent(38) = 52.89851
      .OpenPercent(39) = 54.02881
      .OpenPercent(40) = 55.159103
      .OpenPercent(41) = 56.2894
      .OpenPercent(42) = 57.419697
      .OpenPercent(43) = 58.54999
      .OpenPercent(44) = 59.680286
      .OpenPercent(45) = 60.810585
      .OpenPercent(46) = 61.94088
      .OpenPercent(47) = 63.071175
      .OpenPercent(48) = 64.20147
      .OpenPercent(49) = 65.331764
      .OpenPercent(50) = 66.46207
      .OpenPercent(51) = 67.59236
      .OpenPercent(52) = 68.72266
      .OpenPercent(53) = 69.85295
      .OpenPercent(54) = 70.983246
      .OpenPercent(55) = 72.11354
      .OpenPercent(56) = 73.24384
      .OpenPercent(57) = 74.32276
      .OpenPercent(58) = 75.3503
      .OpenPercent(59) = 76.377846
      .OpenPercent(60) = 77.40539
      ' The steps shrink here as well, 78.381546 - 77.40539 = 0.976156, then widen again near the
      ' top, for example 92.86989 - 91.19718 = 1.67271 at index 77.
      .OpenPercent(61) = 78.381546
      .OpenPercent(62) = 79.25496
      .OpenPercent(63) = 80.12837
      .OpenPercent(64) = 81.05316
      .OpenPercent(65) = 81.92657
      .OpenPercent(66) = 82.748604
      .OpenPercent(67) = 83.57063
      .OpenPercent(68) = 84.34129
      .OpenPercent(69) = 85.06057
      .OpenPercent(70) = 85.83123
      .OpenPercent(71) = 86.60188
      .OpenPercent(72) = 87.37254
      .OpenPercent(73) = 88.19457
      .OpenPercent(74) = 89.067986
      .OpenPercent(75) = 89.992775
      .OpenPercent(76) = 91.19718
      .OpenPercent(77) = 92.86989
      .OpenPercent(78) = 94.00018
      .OpenPercent(79) = 95.130486
      .OpenPercent(80) = 96.26078
      .OpenPercent(81) = 97.391075
      .OpenPercent(82) = 98.52137
      .OpenPercent(83) = 100
      ' Same upper bound, 83, as this block's OpenPercent, keeping the two arrays paired element
      ' by element.
      ReDim .CVPercent(83)
      .CVPercent(0) = 0
      .CVPercent(1) = 0.95091903
      .CVPercent(2) = 1.1612462
      .CVPercent(3) = 1.3631603
      .CVPercent(4) = 1.5145957
      .CVPercent(5) = 1.7501621
      .CVPercent(6) = 1.9604893
      .CVPercent(7) = 2.137164
      .CVPercent(8) = 2.4484482
      .CVPercent(9) = 2.61671
      .CVPercent(10) = 2.927994
      .CVPercent(11) = 3.2645175
      .CVPercent(12) = 3.6851718
      .CVPercent(13) = 4.097413
      .CVPercent(14) = 4.4760017
      .CVPercent(15) = 4.854591
      .CVPercent(16) = 5.2584186
      .CVPercent(17) = 5.6622467
      .CVPercent(18) = 6.1165533
      .CVPercent(19) = 6.5540338
      .CVPercent(20) = 7.050406
      .CVPercent(21) = 7.529952
      .CVPercent(22) = 8.068389
      .CVPercent(23) = 8.606827
      .CVPercent(24) = 9.170504
      .CVPercent(25) = 9.767833
      .CVPercent(26) = 10.381988
      .CVPercent(27) = 11.021382
      .CVPercent(28) = 11.686016
      .CVPercent(29) = 12.367476
      .CVPercent(30) = 13.082588
      .CVPercent(31) = 13.839766
      .CVPercent(32) = 14.61377
      .CVPercent(33) = 15.429839
      .CVPercent(34) = 16.262735
      .CVPercent(35) = 17.146109
      .CVPercent(36) = 18.063135
      .CVPercent(37) = 19.022226
      .CVPercent(38) = 19.981318
      .CVPercent(39) = 20.999302
      .CVPercent(40) = 22.101416
      .CVPercent(41) = 23.186705
      .CVPercent(42) = 24.330883
      .CVPercent(43) = 25.533955
      .CVPercent(44) = 26.787504
      .CVPercent(45) = 28.05788
      .CVPercent(46) = 29.412388
      .CVPercent(47) = 30.800547
      .CVPercent(48) = 32.264423
      .CVPercent(49) = 33.795605
      ' Example pair for Butterfly: index 50 is 66.46207 open with 35.352024 CV, more CV than Ball
      ' gives at almost the same opening.
      .CVPercent(50) = 35.352024
      .CVPercent(51) = 36.97575
      .CVPercent(52) = 38.70043
      .CVPercent(53) = 40.48401
      .CVPercent(54) = 42.334885
      .CVPercent(55) = 44.236244
      .CVPercent(56) = 46.221733
      .CVPercent(57) = 48.22068
      .CVPercent(58) = 50.191868
      .CVPercent(59) = 52.26485
      .CVPercent(60) = 54.365597
      .CVPercent(61) = 56.442696
      .CVPercent(62) = 58.39126
      .CVPercent(63) = 60.380955
      .CVPercent(64) = 62.53003
      .CVPercent(65) = 64.695816
      .CVPercent(66) = 66.720215
      .CVPercent(67) = 68.86029
      .CVPercent(68) = 70.86486
      .CVPercent(69) = 72.834724
      .CVPercent(70) = 74.99133
      .CVPercent(71) = 77.14463
      .CVPercent(72) = 79.109535
      .CVPercent(73) = 81.1455
      .CVPercent(74) = 83.21874
      .CVPercent(75) = 85.21358
      .CVPercent(76) = 87.52643
      .CVPercent(77) = 90.6302
      .CVPercent(78) = 92.34591
      .CVPercent(79) = 94.47078
      .CVPercent(80) = 95.95148
      .CVPercent(81) = 97.62288
      .CVPercent(82) = 98.67079
      .CVPercent(83) = 100
    End With
    ' Stored under OpenPctProfilePreDefinedButterfly. The struct copy carries this block's
    ' 84-element arrays.
    PreDefinedCVVsTimeValuesList.Add(OpenPctProfileEnum.OpenPctProfilePreDefinedButterfly, PredefinedCVVsOpenPctValuesStruct)

    With PredefinedCVVsOpenPctValuesStruct
      .Name = "Plug"
      .OpenPctProfile = OpenPctProfileEnum.OpenPctProfilePreDefinedPlug
      ' A new 87-element array (indices 0 to 86). Plug and Globe share this size but get separate
      ' arrays, because each block runs its own ReDim.
      ReDim .OpenPercent(86)
      .OpenPercent(0) = 0
      ' The Plug open column starts at 4.3985353 and climbs in steps near 1.1303 for most of its
      ' range. There are small departures, such as 24.778116 - 23.613567 = 1.164549 at index 19.
      .OpenPercent(1) = 4.3985353
      .OpenPercent(2) = 5.528831
      .OpenPercent(3) = 6.659127
      .OpenPercent(4) = 7.7894235
      .OpenPercent(5) = 8.91972
      .OpenPercent(6) = 10.050015
      .OpenPercent(7) = 11.180311
      .OpenPercent(8) = 12.310608
      .OpenPercent(9) = 13.440904
      .OpenPercent(10) = 14.571199
      .OpenPercent(11) = 15.701496
      .OpenPercent(12) = 16.83179
      .OpenPercent(13) = 17.962088
      .OpenPercent(14) = 19.092384
      .OpenPercent(15) = 20.22268
      .OpenPercent(16) = 21.352976
      .OpenPercent(17) = 22.483273
      .OpenPercent(18) = 23.613567
      .OpenPercent(19) = 24.778116
      .OpenPercent(20) = 25.87416
      .OpenPercent(21) = 27.004456
      .OpenPercent(22) = 28.134752
      .OpenPercent(23) = 29.265049
      .OpenPercent(24) = 30.395344
      .OpenPercent(25) = 31.52564
      .OpenPercent(26) = 32.655937
      .OpenPercent(27) = 33.786232
      .OpenPercent(28) = 34.916527
      .OpenPercent(29) = 36.046825
      .OpenPercent(30) = 37.17712
      .OpenPercent(31) = 38.307415
      .OpenPercent(32) = 39.437714
      .OpenPercent(33) = 40.56801
      .OpenPercent(34) = 41.698303
      .OpenPercent(35) = 42.8286
      .OpenPercent(36) = 43.958897
      .OpenPercent(37) = 45.08919
      .OpenPercent(38) = 46.21949
      .OpenPercent(39) = 47.349785
      .OpenPercent(40) = 48.48008
      .OpenPercent(41) = 49.61038
      .OpenPercent(42) = 50.740673
      .OpenPercent(43) = 51.870968
      .OpenPercent(44) = 53.001266
      .OpenPercent(45) = 54.13156
      .OpenPercent(46) = 55.261856
      .OpenPercent(47) = 56.392155
      .OpenPercent(48) = 57.52245
      .OpenPercent(49) = 58.652744
      .OpenPercent(50) = 59.783043
      .OpenPercent(51) = 60.913338
      .OpenPercent(52) = 62.043633
      .OpenPercent(53) = 63.17393
      .OpenPercent(54) = 64.30423
      .OpenPercent(55) = 65.434525
      .OpenPercent(56) = 66.56482
      .OpenPercent(57) = 67.695114
      .OpenPercent(58) = 68.82541
      .OpenPercent(59) = 69.9557
      .OpenPercent(60) = 71.086006
      .OpenPercent(61) = 72.2163
      .OpenPercent(62) = 73.346596
      .OpenPercent(63) = 74.47689
      .OpenPercent(64) = 75.607185
      .OpenPercent(65) = 76.73748
      .OpenPercent(66) = 77.86778
      .OpenPercent(67) = 78.99808
      .OpenPercent(68) = 80.12837
      .OpenPercent(69) = 81.25867
      .OpenPercent(70) = 82.38896
      .OpenPercent(71) = 83.51926
      .OpenPercent(72) = 84.64955
      .OpenPercent(73) = 85.779854
      .OpenPercent(74) = 86.91015
      .OpenPercent(75) = 88.04044
      .OpenPercent(76) = 89.17074
      .OpenPercent(77) = 90.30103
      .OpenPercent(78) = 91.43133
      .OpenPercent(79) = 92.56163
      .OpenPercent(80) = 93.691925
      .OpenPercent(81) = 94.82222
      .OpenPercent(82) = 95.952515
      .OpenPercent(83) = 97.08281
      .OpenPercent(84) = 98.213104
      .OpenPercent(85) = 99.34341
      .OpenPercent(86) = 100
      ' Matches this block's OpenPercent upper bound of 86.
      ReDim .CVPercent(86)
      .CVPercent(0) = 0
      .CVPercent(1) = 1.3968126
      .CVPercent(2) = 1.834293
      .CVPercent(3) = 2.322252
      .CVPercent(4) = 2.8438632
      .CVPercent(5) = 3.3738875
      .CVPercent(6) = 3.9543905
      .CVPercent(7) = 4.52648
      .CVPercent(8) = 5.1406355
      .CVPercent(9) = 5.7800303
      .CVPercent(10) = 6.427838
      .CVPercent(11) = 7.1345367
      .CVPercent(12) = 7.841236
      .CVPercent(13) = 8.564761
      .CVPercent(14) = 9.313526
      .CVPercent(15) = 10.121182
      .CVPercent(16) = 10.912012
      .CVPercent(17) = 11.736495
      .CVPercent(18) = 12.54415
      .CVPercent(19) = 13.173263
      .CVPercent(20) = 13.957549
      .CVPercent(21) = 14.773619
      .CVPercent(22) = 15.64858
      .CVPercent(23) = 16.515127
      .CVPercent(24) = 17.415327
      .CVPercent(25) = 18.32394
      .CVPercent(26) = 19.24938
      .CVPercent(27) = 20.200058
      .CVPercent(28) = 21.167562
      .CVPercent(29) = 22.151894
      .CVPercent(30) = 23.153051
      .CVPercent(31) = 24.18786
      .CVPercent(32) = 25.231083
      .CVPercent(33) = 26.265894
      .CVPercent(34) = 27.342768
      .CVPercent(35) = 28.41123
      .CVPercent(36) = 29.53017
      .CVPercent(37) = 30.657524
      .CVPercent(38) = 31.793291
      .CVPercent(39) = 32.962708
      .CVPercent(40) = 34.115303
      .CVPercent(41) = 35.301548
      .CVPercent(42) = 36.487793
      .CVPercent(43) = 37.70769
      .CVPercent(44) = 38.944412
      .CVPercent(45) = 40.206375
      .CVPercent(46) = 41.45151
      .CVPercent(47) = 42.747128
      .CVPercent(48) = 44.0175
      .CVPercent(49) = 45.321533
      ' Example pair for Plug: index 50 is 59.783043 open with 46.659214 CV, and index 75 is
      ' 88.04044 open with 83.28137 CV.
      .CVPercent(50) = 46.659214
      .CVPercent(51) = 47.98007
      .CVPercent(52) = 49.33457
      .CVPercent(53) = 50.672253
      .CVPercent(54) = 52.068825
      .CVPercent(55) = 53.44016
      .CVPercent(56) = 54.845146
      .CVPercent(57) = 56.266956
      .CVPercent(58) = 57.67194
      .CVPercent(59) = 59.11058
      .CVPercent(60) = 60.549217
      .CVPercent(61) = 62.013092
      .CVPercent(62) = 63.485382
      .CVPercent(63) = 64.94085
      .CVPercent(64) = 66.44679
      .CVPercent(65) = 67.94432
      .CVPercent(66) = 69.450264
      .CVPercent(67) = 70.93938
      .CVPercent(68) = 72.47056
      .CVPercent(69) = 74.01857
      .CVPercent(70) = 75.541336
      .CVPercent(71) = 77.07252
      .CVPercent(72) = 78.62894
      .CVPercent(73) = 80.16012
      .CVPercent(74) = 81.71654
      .CVPercent(75) = 83.28137
      .CVPercent(76) = 84.640366
      .CVPercent(77) = 86.24615
      .CVPercent(78) = 88.12731
      .CVPercent(79) = 89.93528
      .CVPercent(80) = 91.368034
      .CVPercent(81) = 92.69842
      .CVPercent(82) = 94.092224
      .CVPercent(83) = 95.95709
      .CVPercent(84) = 97.74226
      .CVPercent(85) = 99.1026
      .CVPercent(86) = 100
    End With
    ' Stored under OpenPctProfilePreDefinedPlug.
    PreDefinedCVVsTimeValuesList.Add(OpenPctProfileEnum.OpenPctProfilePreDefinedPlug, PredefinedCVVsOpenPctValuesStruct)

    With PredefinedCVVsOpenPctValuesStruct
      .Name = "Globe"
      .OpenPctProfile = OpenPctProfileEnum.OpenPctProfilePreDefinedGlobe
      ' A new 87-element array for Globe. Without it, the Plug entry just stored would share and
      ' lose its open values.
      ReDim .OpenPercent(86)
      .OpenPercent(0) = 0
      .OpenPercent(1) = 3.8847642
      .OpenPercent(2) = 5.0150604
      .OpenPercent(3) = 6.145356
      .OpenPercent(4) = 7.2756524
      .OpenPercent(5) = 8.405949
      .OpenPercent(6) = 9.536244
      .OpenPercent(7) = 10.66654
      .OpenPercent(8) = 11.796837
      .OpenPercent(9) = 12.927133
      .OpenPercent(10) = 14.057428
      .OpenPercent(11) = 15.187725
      .OpenPercent(12) = 16.31802
      .OpenPercent(13) = 17.448317
      .OpenPercent(14) = 18.578613
      .OpenPercent(15) = 19.708908
      .OpenPercent(16) = 20.839205
      .OpenPercent(17) = 21.969501
      .OpenPercent(18) = 23.099796
      .OpenPercent(19) = 24.230093
      .OpenPercent(20) = 25.36039
      .OpenPercent(21) = 26.490685
      .OpenPercent(22) = 27.620981
      .OpenPercent(23) = 28.751278
      .OpenPercent(24) = 29.881573
      .OpenPercent(25) = 31.01187
      .OpenPercent(26) = 32.142166
      .OpenPercent(27) = 33.27246
      .OpenPercent(28) = 34.40276
      .OpenPercent(29) = 35.533054
      .OpenPercent(30) = 36.66335
      .OpenPercent(31) = 37.793648
      .OpenPercent(32) = 38.923943
      .OpenPercent(33) = 40.054237
      .OpenPercent(34) = 41.184532
      .OpenPercent(35) = 42.31483
      .OpenPercent(36) = 43.445126
      .OpenPercent(37) = 44.57542
      .OpenPercent(38) = 45.70572
      .OpenPercent(39) = 46.836014
      .OpenPercent(40) = 47.96631
      .OpenPercent(41) = 49.096607
      .OpenPercent(42) = 50.226902
      ' Around here the Globe steps dip below the usual 1.1303, for example 51.30582 - 50.226902 =
      ' 1.078918 and 52.333363 - 51.30582 = 1.027543. They return to 1.1303 from index 48.
      .OpenPercent(43) = 51.30582
      .OpenPercent(44) = 52.333363
      .OpenPercent(45) = 53.41228
      .OpenPercent(46) = 54.4912
      .OpenPercent(47) = 55.57012
      .OpenPercent(48) = 56.700417
      .OpenPercent(49) = 57.83071
      .OpenPercent(50) = 58.96101
      .OpenPercent(51) = 60.091305
      .OpenPercent(52) = 61.2216
      .OpenPercent(53) = 62.3519
      .OpenPercent(54) = 63.482193
      .OpenPercent(55) = 64.61249
      .OpenPercent(56) = 65.74278
      .OpenPercent(57) = 66.87308
      .OpenPercent(58) = 68.00338
      .OpenPercent(59) = 69.133675
      .OpenPercent(60) = 70.26397
      .OpenPercent(61) = 71.394264
      .OpenPercent(62) = 72.52456
      .OpenPercent(63) = 73.654854
      .OpenPercent(64) = 74.78516
      .OpenPercent(65) = 75.91545
      .OpenPercent(66) = 77.045746
      .OpenPercent(67) = 78.17604
      .OpenPercent(68) = 79.306335
      .OpenPercent(69) = 80.43663
      .OpenPercent(70) = 81.56693
      .OpenPercent(71) = 82.69723
      .OpenPercent(72) = 83.82752
      .OpenPercent(73) = 84.95782
      .OpenPercent(74) = 86.08811
      .OpenPercent(75) = 87.21841
      .OpenPercent(76) = 88.34871
      .OpenPercent(77) = 89.479004
      .OpenPercent(78) = 90.6093
      .OpenPercent(79) = 91.73959
      .OpenPercent(80) = 92.86989
      .OpenPercent(81) = 94.00018
      .OpenPercent(82) = 95.130486
      .OpenPercent(83) = 96.26078
      .OpenPercent(84) = 97.391075
      .OpenPercent(85) = 98.52137
      .OpenPercent(86) = 100
      ' Same upper bound, 86, as this block's OpenPercent.
      ReDim .CVPercent(86)
      .CVPercent(0) = 0
      .CVPercent(1) = 1.1208633
      .CVPercent(2) = 1.515437
      .CVPercent(3) = 2.0866857
      .CVPercent(4) = 2.5998838
      .CVPercent(5) = 3.1467342
      .CVPercent(6) = 3.6767588
      .CVPercent(7) = 4.2656746
      .CVPercent(8) = 4.8461776
      .CVPercent(9) = 5.493985
      .CVPercent(10) = 6.1333795
      .CVPercent(11) = 6.831666
      .CVPercent(12) = 7.5047126
      .CVPercent(13) = 8.228238
      .CVPercent(14) = 8.977002
      .CVPercent(15) = 9.759419
      .CVPercent(16) = 10.52501
      .CVPercent(17) = 11.366319
      .CVPercent(18) = 12.258106
      .CVPercent(19) = 13.396677
      .CVPercent(20) = 14.411856
      .CVPercent(21) = 15.421426
      .CVPercent(22) = 16.419779
      .CVPercent(23) = 17.549936
      .CVPercent(24) = 18.52866
      .CVPercent(25) = 19.838295
      .CVPercent(26) = 21.016129
      .CVPercent(27) = 22.269678
      .CVPercent(28) = 23.540054
      .CVPercent(29) = 24.877733
      .CVPercent(30) = 26.223827
      .CVPercent(31) = 27.637226
      .CVPercent(32) = 29.050625
      .CVPercent(33) = 30.556566
      .CVPercent(34) = 32.079334
      .CVPercent(35) = 33.669407
      .CVPercent(36) = 35.293133
      .CVPercent(37) = 36.96734
      .CVPercent(38) = 38.71726
      .CVPercent(39) = 40.475594
      .CVPercent(40) = 42.31806
      .CVPercent(41) = 44.185764
      .CVPercent(42) = 46.16284
      .CVPercent(43) = 48.07261
      .CVPercent(44) = 49.92349
      .CVPercent(45) = 51.934216
      .CVPercent(46) = 53.86586
      .CVPercent(47) = 55.770584
      .CVPercent(48) = 57.67194
      .CVPercent(49) = 59.539646
      ' Example pair for Globe: index 50 is 58.96101 open with 61.314808 CV. More than half the CV
      ' is reached before 60 percent open, unlike Plug at a similar opening.
      .CVPercent(50) = 61.314808
      .CVPercent(51) = 63.064728
      .CVPercent(52) = 64.764175
      .CVPercent(53) = 66.39631
      .CVPercent(54) = 67.98638
      .CVPercent(55) = 69.551216
      .CVPercent(56) = 71.05716
      .CVPercent(57) = 72.50421
      .CVPercent(58) = 73.93443
      .CVPercent(59) = 75.297356
      .CVPercent(60) = 76.64345
      .CVPercent(61) = 77.939064
      .CVPercent(62) = 79.20944
      .CVPercent(63) = 80.42934
      .CVPercent(64) = 81.62399
      .CVPercent(65) = 82.77659
      .CVPercent(66) = 83.887115
      .CVPercent(67) = 84.98923
      .CVPercent(68) = 86.04086
      .CVPercent(69) = 87.06726
      .CVPercent(70) = 88.05159
      .CVPercent(71) = 89.00227
      .CVPercent(72) = 89.95295
      .CVPercent(73) = 90.83633
      .CVPercent(74) = 91.70287
      .CVPercent(75) = 92.5526
      .CVPercent(76) = 93.36866
      .CVPercent(77) = 94.14267
      .CVPercent(78) = 94.91667
      .CVPercent(79) = 95.6402
      .CVPercent(80) = 96.338486
      .CVPercent(81) = 97.01153
      .CVPercent(82) = 97.66775
      .CVPercent(83) = 98.50485
      .CVPercent(84) = 99.19136
      .CVPercent(85) = 99.72054
      .CVPercent(86) = 100
    End With
    ' Stored under OpenPctProfilePreDefinedGlobe.
    PreDefinedCVVsTimeValuesList.Add(OpenPctProfileEnum.OpenPctProfilePreDefinedGlobe, PredefinedCVVsOpenPctValuesStruct)

    With PredefinedCVVsOpenPctValuesStruct
      .Name = "Quick Opening"
      .OpenPctProfile = OpenPctProfileEnum.OpenPctProfilePreDefinedQuick
      ' A new 98-element array (indices 0 to 97). Quick Opening has the most points of the six
      ' curves.
      ReDim .OpenPercent(97)
      .OpenPercent(0) = 0
      ' Unlike the other curves, Quick Opening's open column starts at 0.49387598 and uses small
      ' steps near the closed end, for example 1.7783033 - 1.1617782 = 0.6165251. The steps grow
      ' to about 1.1303 from index 26 on, for example 21.044714 - 19.914417 = 1.130297.
      .OpenPercent(1) = 0.49387598
      .OpenPercent(2) = 1.1617782
      .OpenPercent(3) = 1.7783033
      .OpenPercent(4) = 2.3948283
      .OpenPercent(5) = 3.0113535
      .OpenPercent(6) = 3.6278787
      .OpenPercent(7) = 4.244404
      .OpenPercent(8) = 4.860929
      .OpenPercent(9) = 5.528831
      .OpenPercent(10) = 6.2481103
      .OpenPercent(11) = 6.9673896
      .OpenPercent(12) = 7.635292
      .OpenPercent(13) = 8.354571
      .OpenPercent(14) = 9.125228
      .OpenPercent(15) = 9.844507
      .OpenPercent(16) = 10.615164
      .OpenPercent(17) = 11.437197
      .OpenPercent(18) = 12.259231
      .OpenPercent(19) = 13.132641
      .OpenPercent(20) = 14.057428
      .OpenPercent(21) = 14.982216
      .OpenPercent(22) = 15.907004
      .OpenPercent(23) = 16.83179
      .OpenPercent(24) = 17.807957
      .OpenPercent(25) = 18.835499
      .OpenPercent(26) = 19.914417
      .OpenPercent(27) = 21.044714
      .OpenPercent(28) = 22.175009
      .OpenPercent(29) = 23.305305
      .OpenPercent(30) = 24.435602
      .OpenPercent(31) = 25.565897
      .OpenPercent(32) = 26.696194
      .OpenPercent(33) = 27.82649
      .OpenPercent(34) = 28.956785
      .OpenPercent(35) = 30.087082
      .OpenPercent(36) = 31.217379
      .OpenPercent(37) = 32.347675
      .OpenPercent(38) = 33.47797
      .OpenPercent(39) = 34.608265
      .OpenPercent(40) = 35.738564
      .OpenPercent(41) = 36.86886
      .OpenPercent(42) = 37.999153
      .OpenPercent(43) = 39.12945
      .OpenPercent(44) = 40.259747
      .OpenPercent(45) = 41.39004
      .OpenPercent(46) = 42.52034
      .OpenPercent(47) = 43.650635
      .OpenPercent(48) = 44.78093
      .OpenPercent(49) = 45.91123
      .OpenPercent(50) = 47.041523
      .OpenPercent(51) = 48.171818
      .OpenPercent(52) = 49.302116
      .OpenPercent(53) = 50.43241
      .OpenPercent(54) = 51.562706
      .OpenPercent(55) = 52.693005
      .OpenPercent(56) = 53.8233
      .OpenPercent(57) = 54.953594
      .OpenPercent(58) = 56.083893
      .OpenPercent(59) = 57.214188
      .OpenPercent(60) = 58.344482
      .OpenPercent(61) = 59.47478
      .OpenPercent(62) = 60.605076
      .OpenPercent(63) = 61.73537
      .OpenPercent(64) = 62.86567
      .OpenPercent(65) = 63.995964
      .OpenPercent(66) = 65.12626
      .OpenPercent(67) = 66.25655
      .OpenPercent(68) = 67.38685
      .OpenPercent(69) = 68.51715
      .OpenPercent(70) = 69.647446
      .OpenPercent(71) = 70.77774
      .OpenPercent(72) = 71.908035
      .OpenPercent(73) = 73.03833
      .OpenPercent(74) = 74.168625
      .OpenPercent(75) = 75.29893
      .OpenPercent(76) = 76.42922
      .OpenPercent(77) = 77.55952
      .OpenPercent(78) = 78.68981
      .OpenPercent(79) = 79.82011
      .OpenPercent(80) = 80.9504
      .OpenPercent(81) = 82.0807
      .OpenPercent(82) = 83.211
      .OpenPercent(83) = 84.34129
      .OpenPercent(84) = 85.47159
      .OpenPercent(85) = 86.60188
      .OpenPercent(86) = 87.73218
      .OpenPercent(87) = 88.86248
      .OpenPercent(88) = 89.992775
      .OpenPercent(89) = 91.12307
      .OpenPercent(90) = 92.253365
      .OpenPercent(91) = 93.38366
      .OpenPercent(92) = 94.513954
      .OpenPercent(93) = 95.64426
      .OpenPercent(94) = 96.77455
      .OpenPercent(95) = 97.90485
      .OpenPercent(96) = 99.03514
      .OpenPercent(97) = 100
      ' Same upper bound, 97, as this block's OpenPercent.
      ReDim .CVPercent(97)
      .CVPercent(0) = 0
      .CVPercent(1) = 1.8623366
      .CVPercent(2) = 4.422719
      .CVPercent(3) = 6.7363176
      .CVPercent(4) = 9.034492
      .CVPercent(5) = 11.255547
      .CVPercent(6) = 13.430329
      .CVPercent(7) = 15.527992
      .CVPercent(8) = 17.548534
      .CVPercent(9) = 19.701283
      .CVPercent(10) = 21.97522
      .CVPercent(11) = 24.196274
      .CVPercent(12) = 26.15512
      .CVPercent(13) = 28.279776
      .CVPercent(14) = 30.476042
      .CVPercent(15) = 32.485565
      .CVPercent(16) = 34.58433
      .CVPercent(17) = 36.747547
      .CVPercent(18) = 38.86449
      .CVPercent(19) = 41.039272
      ' Example pairs for Quick Opening: index 20 is 14.057428 open with 43.342587 CV, and index
      ' 50 is 47.041523 open with 87.13457 CV. The CV rises steeply early and flattens near the
      ' top.
      .CVPercent(20) = 43.342587
      .CVPercent(21) = 45.543076
      .CVPercent(22) = 47.692154
      .CVPercent(23) = 49.820663
      .CVPercent(24) = 51.996475
      .CVPercent(25) = 54.19902
      .CVPercent(26) = 56.44363
      .CVPercent(27) = 58.462772
      .CVPercent(28) = 60.406193
      .CVPercent(29) = 62.257072
      .CVPercent(30) = 64.05747
      .CVPercent(31) = 65.76533
      .CVPercent(32) = 67.41429
      .CVPercent(33) = 69.01278
      .CVPercent(34) = 70.54396
      .CVPercent(35) = 72.01625
      .CVPercent(36) = 73.421234
      .CVPercent(37) = 74.75892
      .CVPercent(38) = 76.037704
      .CVPercent(39) = 77.25761
      .CVPercent(40) = 78.410194
      .CVPercent(41) = 79.5039
      .CVPercent(42) = 80.5303
      .CVPercent(43) = 81.54828
      .CVPercent(44) = 82.498955
      .CVPercent(45) = 83.37392
      .CVPercent(46) = 84.232056
      .CVPercent(47) = 85.014465
      .CVPercent(48) = 85.771645
      .CVPercent(49) = 86.486755
      .CVPercent(50) = 87.13457
      .CVPercent(51) = 87.78237
      .CVPercent(52) = 88.39653
      .CVPercent(53) = 88.95179
      .CVPercent(54) = 89.49023
      .CVPercent(55) = 90.003426
      .CVPercent(56) = 90.45773
      .CVPercent(57) = 90.92887
      .CVPercent(58) = 91.349525
      .CVPercent(59) = 91.761765
      .CVPercent(60) = 92.148766
      .CVPercent(61) = 92.51053
      .CVPercent(62) = 92.85546
      .CVPercent(63) = 93.20882
      .CVPercent(64) = 93.545334
      .CVPercent(65) = 93.78091
      .CVPercent(66) = 93.991234
      .CVPercent(67) = 94.193146
      .CVPercent(68) = 94.36982
      .CVPercent(69) = 94.58015
      .CVPercent(70) = 94.79889
      .CVPercent(71) = 94.97556
      .CVPercent(72) = 95.18589
      .CVPercent(73) = 95.37939
      .CVPercent(74) = 95.589714
      .CVPercent(75) = 95.78322
      .CVPercent(76) = 95.98513
      .CVPercent(77) = 96.178635
      .CVPercent(78) = 96.38896
      .CVPercent(79) = 96.59929
      .CVPercent(80) = 96.792786
      .CVPercent(81) = 96.98629
      .CVPercent(82) = 97.19662
      .CVPercent(83) = 97.406944
      .CVPercent(84) = 97.58362
      .CVPercent(85) = 97.793945
      .CVPercent(86) = 98.00427
      .CVPercent(87) = 98.2146
      .CVPercent(88) = 98.39969
      .CVPercent(89) = 98.6016
      .CVPercent(90) = 98.81193
      .CVPercent(91) = 99.00543
      .CVPercent(92) = 99.19893
      .CVPercent(93) = 99.42609
      .CVPercent(94) = 99.60276
      .CVPercent(95) = 99.74578
      .CVPercent(96) = 99.94769
      .CVPercent(97) = 100
    End With
    ' Last of the seven Add calls. The list is complete only from this point, which is why the
    ' combo is filled afterwards.
    PreDefinedCVVsTimeValuesList.Add(OpenPctProfileEnum.OpenPctProfilePreDefinedQuick, PredefinedCVVsOpenPctValuesStruct)

    With cmb_PreDefinedValues
      ' Opens the bracket closed by BindEnd. Every AFTListAdd call for this combo in this method
      ' runs between the two calls.
      .BindStart()
      ' Typed as the structure, so each For Each step works on a copy of the stored entry.
      ' Changing it inside the loop would not change the list.
      Dim PredDfnedCopy As CalcCvVsTime.OpenPctProfilesValues
      ' Walks the stored values rather than the keys, so the combo entries appear in whatever
      ' order the collection yields its values.
      For Each PredDfnedCopy In PreDefinedCVVsTimeValuesList.Values
        ' Passes the entry's display name together with its OpenPctProfile member, which equals
        ' the key the entry was stored under, so each combo item carries the key that locates its
        ' full arrays.
        .AFTListAdd(PredDfnedCopy.Name, PredDfnedCopy.OpenPctProfile)
      Next
      ' Closes the bracket opened by BindStart once all entries from the list have been passed to
      ' the combo.
      .BindEnd()
    End With

  End Sub


End Class
