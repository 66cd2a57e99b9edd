' Builds a fixed table of elbow K factors and hands it back through the ByRef argument. Paired
' local arrays of KF and RE values are declared first. They are then wrapped into
' MillerElbowKFactorStruct entries and grouped into a jagged array. Each inner group shares one
' first constructor argument (0.5, 0.6, 0.7, 0.8, 0.9 or 1) and lists its entries in ascending
' order of the second argument, from 15 up to 90. Nothing is read from outside, so every call
' rebuilds an identical table.
Partial Module JUNCTION

    ''' <summary>
    ''' Because KFactors is ByRef, the caller's variable is replaced by a brand-new outer array, and
    ''' whatever it held before, including Nothing, is ignored rather than filled in. The result
    ''' always has six groups: the first holds eight entries and each of the other five holds seven.
    ''' </summary>
    Friend Sub SetupMillerElbowKFactors(ByRef KFactors As GlobalMod.MillerElbowKFactorStruct()())

        ' Each KF array is paired index by index with the RE array declared right after it, so
        ' both must keep the same length (here 3, 4 or 5). In every pair, RE rises from 10000 to
        ' 200000 while KF falls; A05, for example, maps 10000 to 0.07 and 200000 to 0.03.
        Dim A05KF() As Single = {0.07, 0.06, 0.05, 0.03}
        Dim A05RE() As Single = {10000, 25000, 50000, 200000}
        Dim A10KF() As Single = {0.19, 0.15, 0.13, 0.09}
        Dim A10RE() As Single = {10000, 25000, 50000, 200000}
        Dim A15KF() As Single = {0.28, 0.22, 0.18, 0.13}
        Dim A15RE() As Single = {10000, 25000, 50000, 200000}
        ' Five-point pairs like this one add a 75000 point. Shorter pairs skip 75000, or both
        ' 50000 and 75000, and jump to 200000. So a given index is not the same RE value in every
        ' array: index 2 is 50000 here but 200000 in B05RE.
        Dim A20KF() As Single = {0.61, 0.48, 0.41, 0.37, 0.28}
        Dim A20RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim A30KF() As Single = {0.74, 0.59, 0.49, 0.45, 0.34}
        Dim A30RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim A40KF() As Single = {0.96, 0.7, 0.6, 0.55, 0.48}
        Dim A40RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim A60KF() As Single = {1.11, 0.95, 0.87, 0.83, 0.76}
        Dim A60RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim A100KF() As Single = {1.35, 1.22, 1.14, 1.11, 1.04}
        Dim A100RE() As Single = {10000, 25000, 50000, 75000, 200000}
        ' The B, C, D and E series share one length pattern: two three-point pairs (10000, 25000,
        ' 200000), then one four-point pair, then four five-point pairs.
        Dim B05KF() As Single = {0.07, 0.06, 0.03}
        Dim B05RE() As Single = {10000, 25000, 200000}
        Dim B10KF() As Single = {0.09, 0.07, 0.04}
        Dim B10RE() As Single = {10000, 25000, 200000}
        Dim B15KF() As Single = {0.2, 0.16, 0.14, 0.09}
        Dim B15RE() As Single = {10000, 25000, 50000, 200000}
        Dim B20KF() As Single = {0.43, 0.35, 0.29, 0.26, 0.2}
        Dim B20RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim B30KF() As Single = {0.73, 0.59, 0.49, 0.44, 0.33}
        Dim B30RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim B40KF() As Single = {0.97, 0.75, 0.65, 0.61, 0.54}
        Dim B40RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim B60KF() As Single = {1.13, 0.97, 0.89, 0.86, 0.78}
        Dim B60RE() As Single = {10000, 25000, 50000, 75000, 200000}
        ' Like the other series, the C arrays are only referenced in the third group built below,
        ' whose first constructor argument is 0.7.
        Dim C05KF() As Single = {0.06, 0.05, 0.03}
        Dim C05RE() As Single = {10000, 25000, 200000}
        Dim C10KF() As Single = {0.11, 0.09, 0.05}
        Dim C10RE() As Single = {10000, 25000, 200000}
        Dim C15KF() As Single = {0.16, 0.13, 0.11, 0.07}
        Dim C15RE() As Single = {10000, 25000, 50000, 200000}
        Dim C20KF() As Single = {0.34, 0.27, 0.23, 0.21, 0.15}
        Dim C20RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim C30KF() As Single = {0.55, 0.44, 0.36, 0.33, 0.25}
        Dim C30RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim C40KF() As Single = {0.77, 0.62, 0.52, 0.47, 0.35}
        Dim C40RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim C60KF() As Single = {0.96, 0.7, 0.59, 0.55, 0.47}
        Dim C60RE() As Single = {10000, 25000, 50000, 75000, 200000}
        ' Several D values repeat values from other series (D60KF equals A30KF). Each local is
        ' still its own array, so editing one does not change the other.
        Dim D05KF() As Single = {0.06, 0.05, 0.03}
        Dim D05RE() As Single = {10000, 25000, 200000}
        Dim D10KF() As Single = {0.1, 0.08, 0.05}
        Dim D10RE() As Single = {10000, 25000, 200000}
        Dim D15KF() As Single = {0.14, 0.11, 0.09, 0.06}
        Dim D15RE() As Single = {10000, 25000, 50000, 200000}
        Dim D20KF() As Single = {0.28, 0.22, 0.19, 0.17, 0.13}
        Dim D20RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim D30KF() As Single = {0.44, 0.35, 0.29, 0.27, 0.2}
        Dim D30RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim D40KF() As Single = {0.6, 0.48, 0.4, 0.36, 0.27}
        Dim D40RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim D60KF() As Single = {0.74, 0.59, 0.49, 0.44, 0.34}
        Dim D60RE() As Single = {10000, 25000, 50000, 75000, 200000}
        ' The E series has the smallest KF values of the five-letter series at each matching
        ' position. At RE 10000 it runs from 0.06 up to 0.61.
        Dim E05KF() As Single = {0.06, 0.05, 0.03}
        Dim E05RE() As Single = {10000, 25000, 200000}
        Dim E10KF() As Single = {0.07, 0.06, 0.03}
        Dim E10RE() As Single = {10000, 25000, 200000}
        Dim E15KF() As Single = {0.13, 0.1, 0.08, 0.06}
        Dim E15RE() As Single = {10000, 25000, 50000, 200000}
        Dim E20KF() As Single = {0.24, 0.19, 0.16, 0.15, 0.11}
        Dim E20RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim E30KF() As Single = {0.38, 0.3, 0.25, 0.23, 0.17}
        Dim E30RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim E40KF() As Single = {0.51, 0.41, 0.34, 0.31, 0.23}
        Dim E40RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim E60KF() As Single = {0.61, 0.49, 0.41, 0.37, 0.28}
        Dim E60RE() As Single = {10000, 25000, 50000, 75000, 200000}
        ' The F series differs in shape: it opens with two four-point pairs rather than
        ' three-point ones. F15KF and F30KF hold the only values in the table given to three
        ' decimals, such as 0.044 and 0.085.
        Dim F15KF() As Single = {0.06, 0.044, 0.036, 0.03}
        Dim F15RE() As Single = {10000, 25000, 50000, 200000}
        Dim F20KF() As Single = {0.08, 0.06, 0.05, 0.03}
        Dim F20RE() As Single = {10000, 25000, 50000, 200000}
        Dim F30KF() As Single = {0.13, 0.1, 0.085, 0.076, 0.06}
        Dim F30RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim F40KF() As Single = {0.22, 0.18, 0.15, 0.13, 0.1}
        Dim F40RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim F60KF() As Single = {0.33, 0.26, 0.22, 0.2, 0.15}
        Dim F60RE() As Single = {10000, 25000, 50000, 75000, 200000}
        ' F10 and F150 feed the last two F entries (second argument 75 and 90), and F40 feeds the
        ' 45 entry. The digits in a local's name are therefore no guide to which entry it fills.
        ' Follow the constructor calls below when changing a row.
        Dim F10KF() As Single = {0.44, 0.35, 0.29, 0.26, 0.2}
        Dim F10RE() As Single = {10000, 25000, 50000, 75000, 200000}
        Dim F150KF() As Single = {0.55, 0.44, 0.37, 0.33, 0.25}
        Dim F150RE() As Single = {10000, 25000, 50000, 75000, 200000}

        ' Each constructor call takes the first argument, the second argument, then the KF array
        ' and the RE array, and this initializer alone decides which locals go to which entry.
        ' Outer index 0 is the 0.5 group and index 5 is the 1 group. For example, the 0.7 group's
        ' 45 entry is KFactors(2)(3), whose KF array is C20KF with 0.34 at RE 10000. Positions are
        ' not comparable across groups, though. The 0.5 group has an extra 50 entry, so its 90
        ' entry sits at index 7 instead of 6. Index 1 holds 25 in the A, C and D groups but 20 in
        ' the B, E and F groups.
        KFactors = New GlobalMod.MillerElbowKFactorStruct()() {
            New GlobalMod.MillerElbowKFactorStruct() {
                New GlobalMod.MillerElbowKFactorStruct(0.5, 15, A05KF, A05RE),
                New GlobalMod.MillerElbowKFactorStruct(0.5, 25, A10KF, A10RE),
                New GlobalMod.MillerElbowKFactorStruct(0.5, 30, A15KF, A15RE),
                New GlobalMod.MillerElbowKFactorStruct(0.5, 45, A20KF, A20RE),
                New GlobalMod.MillerElbowKFactorStruct(0.5, 50, A30KF, A30RE),
                New GlobalMod.MillerElbowKFactorStruct(0.5, 60, A40KF, A40RE),
                New GlobalMod.MillerElbowKFactorStruct(0.5, 75, A60KF, A60RE),
                New GlobalMod.MillerElbowKFactorStruct(0.5, 90, A100KF, A100RE)},
            New GlobalMod.MillerElbowKFactorStruct() {
                New GlobalMod.MillerElbowKFactorStruct(0.6, 15, B05KF, B05RE),
                New GlobalMod.MillerElbowKFactorStruct(0.6, 20, B10KF, B10RE),
                New GlobalMod.MillerElbowKFactorStruct(0.6, 30, B15KF, B15RE),
                New GlobalMod.MillerElbowKFactorStruct(0.6, 45, B20KF, B20RE),
                New GlobalMod.MillerElbowKFactorStruct(0.6, 60, B30KF, B30RE),
                New GlobalMod.MillerElbowKFactorStruct(0.6, 75, B40KF, B40RE),
                New GlobalMod.MillerElbowKFactorStruct(0.6, 90, B60KF, B60RE)},
            New GlobalMod.MillerElbowKFactorStruct() {
                New GlobalMod.MillerElbowKFactorStruct(0.7, 15, C05KF, C05RE),
                New GlobalMod.MillerElbowKFactorStruct(0.7, 25, C10KF, C10RE),
                New GlobalMod.MillerElbowKFactorStruct(0.7, 30, C15KF, C15RE),
                New GlobalMod.MillerElbowKFactorStruct(0.7, 45, C20KF, C20RE),
                New GlobalMod.MillerElbowKFactorStruct(0.7, 60, C30KF, C30RE),
                New GlobalMod.MillerElbowKFactorStruct(0.7, 75, C40KF, C40RE),
                New GlobalMod.MillerElbowKFactorStruct(0.7, 90, C60KF, C60RE)},
            New GlobalMod.MillerElbowKFactorStruct() {
                New GlobalMod.MillerElbowKFactorStruct(0.8, 15, D05KF, D05RE),
                New GlobalMod.MillerElbowKFactorStruct(0.8, 25, D10KF, D10RE),
                New GlobalMod.MillerElbowKFactorStruct(0.8, 30, D15KF, D15RE),
                New GlobalMod.MillerElbowKFactorStruct(0.8, 45, D20KF, D20RE),
                New GlobalMod.MillerElbowKFactorStruct(0.8, 60, D30KF, D30RE),
                New GlobalMod.MillerElbowKFactorStruct(0.8, 75, D40KF, D40RE),
                New GlobalMod.MillerElbowKFactorStruct(0.8, 90, D60KF, D60RE)},
            New GlobalMod.MillerElbowKFactorStruct() {
                New GlobalMod.MillerElbowKFactorStruct(0.9, 15, E05KF, E05RE),
                New GlobalMod.MillerElbowKFactorStruct(0.9, 20, E10KF, E10RE),
                New GlobalMod.MillerElbowKFactorStruct(0.9, 30, E15KF, E15RE),
                New GlobalMod.MillerElbowKFactorStruct(0.9, 45, E20KF, E20RE),
                New GlobalMod.MillerElbowKFactorStruct(0.9, 60, E30KF, E30RE),
                New GlobalMod.MillerElbowKFactorStruct(0.9, 75, E40KF, E40RE),
                New GlobalMod.MillerElbowKFactorStruct(0.9, 90, E60KF, E60RE)},
            New GlobalMod.MillerElbowKFactorStruct() {
                New GlobalMod.MillerElbowKFactorStruct(1, 15, F15KF, F15RE),
                New GlobalMod.MillerElbowKFactorStruct(1, 20, F20KF, F20RE),
                New GlobalMod.MillerElbowKFactorStruct(1, 30, F30KF, F30RE),
                New GlobalMod.MillerElbowKFactorStruct(1, 45, F40KF, F40RE),
                New GlobalMod.MillerElbowKFactorStruct(1, 60, F60KF, F60RE),
                New GlobalMod.MillerElbowKFactorStruct(1, 75, F10KF, F10RE),
                New GlobalMod.MillerElbowKFactorStruct(1, 90, F150KF, F150RE)}}

    End Sub

End Module
