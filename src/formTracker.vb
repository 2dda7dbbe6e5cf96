''' <summary>
''' Holds one shared reference per form, so any form can reach, replace or close another through
''' these module-level fields instead of passing instances around. Each field is Nothing until some
''' form assigns it. For example, instructions checks frmhome for Nothing, closes any existing
''' instance and stores a fresh one before showing it. The fields do no lifetime tracking of their
''' own, so a stored form may already be closed when it is read.
''' </summary>
Module formTracker
    Friend frmhome As home
    Friend frmForm1 As Form1
    Friend frmForm2 As Form2
    Friend frmForm3 As Form3
    Friend frmForm4 As Form4
    Friend frmForm5 As Form5
    Friend frmForm6 As Form6
    Friend frmForm7 As Form7
    Friend frmForm8 As Form8
    Friend frmForm9 As Form9
    Friend frmForm10 As Form10
    Friend frmForm11 As Form11
    Friend frmForm12 As Form12
    Friend frmForm13 As Form13
    Friend frmForm14 As Form14
    Friend frmForm15 As Form15
    Friend frmForm16 As Form16
    Friend frmForm17 As Form17
    Friend frmForm18 As Form18
    Friend frmForm19 As Form19
    Friend frmForm20 As Form20
    Friend frmForm21 As Form21
    Friend frmForm22 As Form22
    Friend frmForm23 As Form23
    Friend frmForm24 As Form24
    Friend frmForm25 As Form25
    Friend frmForm26 As Form26
    Friend frmForm27 As Form27
    Friend frmForm28 As Form28
    Friend frmForm29 As Form29
    Friend frmForm30 As Form30
    Friend frmForm31 As Form31
    Friend frmForm32 As Form32
    Friend frmForm33 As Form33
    Friend frmForm34 As Form34
    Friend frmForm35 As Form35
    Friend frmForm36 As Form36
    Friend frmForm37 As Form37
    Friend frmForm38 As Form38
    Friend frmForm39 As Form39
    Friend frmForm40 As Form40
    Friend frmForm41 As Form41
    Friend frmForm42 As Form42
    Friend frmForm43 As Form43
    Friend frmForm44 As Form44
    Friend frmForm45 As Form45
    Friend frmForm46 As Form46
    Friend frmForm47 As Form47
    Friend frmForm48 As Form48
    Friend frmForm49 As Form49
    Friend frmForm50 As Form50
    Friend frmCTD_Options As CTD_Options
    Friend frmcongrats As congrats
    Friend frmdraw1 As draw1
    Friend frmhigh_scores As high_scores
    Friend frminstructions As instructions
End Module
