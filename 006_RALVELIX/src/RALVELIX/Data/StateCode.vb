Imports System.ComponentModel

Namespace RALVELIX.Data
    ''' <summary>
    ''' The postal codes of the US states and Canadian provinces and territories. Each member has
    ''' the same value as the <see cref="StateName" /> member of the same place, and State
    ''' converts between the two by that value.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Enum StateCode
        Unknown

#Region " US States "
        AL
        AK
        AZ
        AR
        CA
        CO
        CT
        DE
        DC
        FL
        GA
        HI
        ID
        IL
        [IN]
        IA
        KS
        KY
        LA
        [ME]
        MD
        MA
        MI
        MN
        MS
        MO
        MT
        NE
        NV
        NH
        NJ
        NM
        NY
        NC
        ND
        OH
        OK
        [OR]
        PA
        RI
        SC
        SD
        TN
        TX
        UT
        VT
        VA
        WA
        WV
        WI
        WY
#End Region

#Region " Canadian Territories "
        AB
        BC
        MB
        NB
        NL
        NT
        NS
        NU
        [ON]
        PE
        QC
        SK
        YT
#End Region
    End Enum
End Namespace
