''' <summary>
''' Holds named integer codes for the record types of a binary Excel stream (BIFF, going by the
''' folder name and the record names), so other code can compare a record's type field against a
''' name rather than a raw number. The class has no state or methods: every member is a Public
''' Const, reachable as ClsRecTypes.RECTYPE_X without an instance and fixed at compile time. Each
''' value is written in decimal and followed by a trailing comment giving the same number in hex, to
''' match the way record types are usually written. The list is mostly alphabetical but not sorted
''' by value, so nothing can rely on its order.
''' </summary>
Public Class ClsRecTypes
#Region "Rectypes"        'Record-List
    ''' <summary>
    ''' Zero is below every other constant in this list, so a variable holding RECTYPE_NULL can
    ''' never equal a listed record type. It is also the only entry without a hex note.
    ''' </summary>
    Public Const RECTYPE_NULL As Integer = 0
    ''' <summary>
    ''' Placed before the alphabetical run, so a search for a name cannot assume alphabetical
    ''' position. 34 decimal is 2*16+2, which matches the 0x22 note.
    ''' </summary>
    Public Const RECTYPE_DATEMODE As Integer = 34 '0x22
    Public Const RECTYPE_ADDIN As Integer = 135   '0x87
    Public Const RECTYPE_ADDMENU As Integer = 194    '0xC2
    ''' <summary>
    ''' Decimal value and hex note agree: 0x221 is 2*256 + 2*16 + 1 = 545. When adding a record,
    ''' check the pair the same way, because only the decimal number takes effect.
    ''' </summary>
    Public Const RECTYPE_ARRAY As Integer = 545     '0x221
    Public Const RECTYPE_AUTOFILTER As Integer = 158    '0x9E
    Public Const RECTYPE_AUTOFILTERINFO As Integer = 157    '0x9D
    Public Const RECTYPE_BACKUP As Integer = 64    '0x40
    Public Const RECTYPE_BLANK As Integer = 513    '0x201
    ''' <summary>
    ''' 0x809 works out as 8*256 + 0*16 + 9 = 2057. Record types fit in an unsigned 16-bit range (0
    ''' to 65535), and every value here lies well inside Integer.
    ''' </summary>
    Public Const RECTYPE_BOF As Integer = 2057   '0x809
    Public Const RECTYPE_BOOKBOOL As Integer = 218    '0xDA
    ''' <summary>
    ''' The trailing notes use two styles, '0x' and ' &amp;H'. Both are only comments. If a note is
    ''' ever turned into a literal, use the &amp;H form (for example &amp;H205), because Visual
    ''' Basic does not accept 0x.
    ''' </summary>
    Public Const RECTYPE_BOOLERR As Integer = 517     ' &H205
    Public Const RECTYPE_BOTTOMMARGIN As Integer = 41      ' &H29
    Public Const RECTYPE_BOUNDSHEET As Integer = 133   ' &H85
    Public Const RECTYPE_CALCCOUNT As Integer = 12      '0xC
    Public Const RECTYPE_CALCMODE As Integer = 13      '0xD
    Public Const RECTYPE_CF As Integer = 433   '0x1B1
    Public Const RECTYPE_CONDFMT As Integer = 432   '0x1B0
    Public Const RECTYPE_CODENAME As Integer = 66     '0x42
    Public Const RECTYPE_CODEPAGE As Integer = 66    '0x42
    Public Const RECTYPE_COLINFO As Integer = 125    '0x7D
    ''' <summary>
    ''' 0x3C is 3*16 + 12 = 60. In BIFF, this type marks a record that carries the overflow of the
    ''' record before it. Any code matching on this name therefore has to look at the record that
    ''' precedes it.
    ''' </summary>
    Public Const RECTYPE_CONTINUE As Integer = 60   '0x3C
    Public Const RECTYPE_COORDLIST As Integer = 169    '0xA9
    Public Const RECTYPE_COUNTRY As Integer = 140    '0x8C
    Public Const RECTYPE_CRN As Integer = 90     '0x5A
    Public Const RECTYPE_DBCELL As Integer = 215    '0xD7
    Public Const RECTYPE_DCON As Integer = 80     '0x50
    Public Const RECTYPE_DCONBIN As Integer = 437    '0x1B5
    Public Const RECTYPE_DCONNAME As Integer = 82     '0x52
    Public Const RECTYPE_DCONREF As Integer = 81     '0x51
    Public Const RECTYPE_DEFAULTROWHEIGHT As Integer = 549      ' &H225
    Public Const RECTYPE_DEFCOLWIDTH As Integer = 85      '0x55
    Public Const RECTYPE_DELMENU As Integer = 195     '0xC3
    Public Const RECTYPE_DELTA As Integer = 16      '0x10
    Public Const RECTYPE_DIMENSIONS As Integer = 512    '0x200
    Public Const RECTYPE_DOCROUTE As Integer = 184       ' &HB8
    Public Const RECTYPE_DSF As Integer = 353     '0x161
    Public Const RECTYPE_DV As Integer = 446     '0x1BE
    Public Const RECTYPE_DVAL As Integer = 434   '0x1B2
    Public Const RECTYPE_EDG As Integer = 136    '0x88
    ''' <summary>
    ''' 10 decimal equals 0xA. This is the smallest nonzero value in the list apart from
    ''' RECTYPE_FORMULA (6) and the calculation records (12 to 15).
    ''' </summary>
    Public Const RECTYPE_EOF As Integer = 10     '0xA
    Public Const RECTYPE_EXTERNCOUNT As Integer = 22      ' &H16
    Public Const RECTYPE_EXTERNNAME As Integer = 547     '0x223
    Public Const RECTYPE_EXTERNSHEET As Integer = 23      ' &H17
    Public Const RECTYPE_EXTSST As Integer = 255    '0xFF
    Public Const RECTYPE_FILEPASS As Integer = 47      ' &H2F
    Public Const RECTYPE_FILESHARING As Integer = 91      '0x5B
    Public Const RECTYPE_FILESHARING2 As Integer = 421     '0x1A5
    Public Const RECTYPE_FILTERMODE As Integer = 155     '0x9B
    Public Const RECTYPE_FNGROUPCOUNT As Integer = 156     '0x9C
    Public Const RECTYPE_FNGROUPNAME As Integer = 154     '0x9A
    Public Const RECTYPE_FONT As Integer = 49     ' &H31
    Public Const RECTYPE_FOOTER As Integer = 21      '0x15
    ''' <summary>
    ''' 1054 splits as 4*256 + 1*16 + 14, which gives 0x41E. Here the high byte is 4, unlike most
    ''' entries, whose high byte is 0, 1 or 2.
    ''' </summary>
    Public Const RECTYPE_FORMAT As Integer = 1054     '0x41E
    ''' <summary>
    ''' The note &amp;H6 is the only hex note with a single digit, and the decimal 6 is the smallest
    ''' nonzero constant in the class.
    ''' </summary>
    Public Const RECTYPE_FORMULA As Integer = 6       ' &H6
    Public Const RECTYPE_GCW As Integer = 171       ' &HAB
    Public Const RECTYPE_GRIDSET As Integer = 130     '0x82
    Public Const RECTYPE_GUTS As Integer = 128     '0x80
    Public Const RECTYPE_HCENTER As Integer = 131    '0x83
    Public Const RECTYPE_HEADER As Integer = 20    '0x14
    Public Const RECTYPE_HIDEOBJ As Integer = 141    '0x8D
    Public Const RECTYPE_HLINK As Integer = 440     '0x1B8
    Public Const RECTYPE_HORIZONTALPAGEBREAKS As Integer = 27    '0x1B
    Public Const RECTYPE_IMDATA As Integer = 127    '0x7F
    Public Const RECTYPE_INDEX As Integer = 523    '0x20B
    Public Const RECTYPE_INTERFACEEND As Integer = 226    '0xE2
    Public Const RECTYPE_INTERFACEHDR As Integer = 225    '0xE1
    Public Const RECTYPE_ITERATION As Integer = 17      '0x11
    Public Const RECTYPE_LABEL As Integer = 516    '0x204
    Public Const RECTYPE_LABELSST As Integer = 253    '0xFD
    Public Const RECTYPE_LEFTMARGIN As Integer = 38    '0x26
    Public Const RECTYPE_LHNGRAPH As Integer = 149    '0x95
    Public Const RECTYPE_LHRECORD As Integer = 148    '0x94
    Public Const RECTYPE_LPR As Integer = 152    '0x98
    Public Const RECTYPE_MMS As Integer = 193     '0xC1
    Public Const RECTYPE_MSODRAWING As Integer = 236    '0xEC
    Public Const RECTYPE_MSODRAWINGGROUP As Integer = 235    '0xEB
    Public Const RECTYPE_MSODRAWINGSELECTION As Integer = 237    '0xED
    Public Const RECTYPE_MULBLANK As Integer = 190     '0xBE
    Public Const RECTYPE_MULRK As Integer = 189     '0xBD
    Public Const RECTYPE_NAME As Integer = 24   '0x18
    Public Const RECTYPE_NOTE As Integer = 28   '0x1C
    Public Const RECTYPE_NUMBER As Integer = 515    '0x203
    Public Const RECTYPE_OBJ As Integer = 93     '0x5D
    Public Const RECTYPE_OBJPROTECT As Integer = 99     '0x63
    Public Const RECTYPE_OBPROJ As Integer = 211     '0xD3
    Public Const RECTYPE_OLESIZE As Integer = 222     '0xDE
    Public Const RECTYPE_PALETTE As Integer = 146     '0x92
    Public Const RECTYPE_PANE As Integer = 65    '0x41
    Public Const RECTYPE_PARAMQRY As Integer = 220     '0xDC
    Public Const RECTYPE_PASSWORD As Integer = 19      '0x13
    Public Const RECTYPE_PLS As Integer = 77     '0x4D
    Public Const RECTYPE_PRECISION As Integer = 14      '0xE
    Public Const RECTYPE_PRINTGRIDLINES As Integer = 43     ' &H2B
    Public Const RECTYPE_PRINTHEADERS As Integer = 42     ' &H2A
    Public Const RECTYPE_PROTECT As Integer = 18     ' &H12
    Public Const RECTYPE_PROT4REV As Integer = 431    '0x1AF
    Public Const RECTYPE_QSI As Integer = 429    '0x1AD
    Public Const RECTYPE_RECIPNAME As Integer = 185      ' &HB9
    Public Const RECTYPE_REFMODE As Integer = 15      '0xF
    Public Const RECTYPE_REFRESHALL As Integer = 439    '0x1B7
    Public Const RECTYPE_RIGHTMARGIN As Integer = 39     ' &H27
    ''' <summary>
    ''' 638 is 2*256 + 7*16 + 14, which is 0x27E. Entries with the high byte 2 (0x200 to 0x293 here)
    ''' form their own numeric band, separate from the single-byte codes below 256.
    ''' </summary>
    Public Const RECTYPE_RK As Integer = 638     '0x27E
    Public Const RECTYPE_ROW As Integer = 520    '0x208
    Public Const RECTYPE_RSTRING As Integer = 214    '0xD6
    Public Const RECTYPE_SAVERECALC As Integer = 95     '0x5F
    Public Const RECTYPE_SCENARIO As Integer = 175     '0xAF
    Public Const RECTYPE_SCENMAN As Integer = 174      ' &HAE
    Public Const RECTYPE_SCENPROTECT As Integer = 221     '0xDD
    Public Const RECTYPE_SCL As Integer = 160      ' &HA0
    Public Const RECTYPE_SELECTION As Integer = 29      '0x1D
    Public Const RECTYPE_SETUP As Integer = 161     ' &HA1
    Public Const RECTYPE_SHRFMLA As Integer = 188     '0xBC
    Public Const RECTYPE_SORT As Integer = 144     '0x90
    Public Const RECTYPE_SOUND As Integer = 150     '0x96
    Public Const RECTYPE_SST As Integer = 252     '0xFC
    Public Const RECTYPE_STANDARDWIDTH As Integer = 153     '0x99
    Public Const RECTYPE_STRING As Integer = 519    '0x207
    ''' <summary>
    ''' 659 is 2*256 + 9*16 + 3, which is 0x293. This is the largest value in the 0x2xx band. Only
    ''' RECTYPE_BOF (0x809) and RECTYPE_FORMAT (0x41E) are larger.
    ''' </summary>
    Public Const RECTYPE_STYLE As Integer = 659    '0x293
    Public Const RECTYPE_SUB As Integer = 145    '0x91
    Public Const RECTYPE_SUPBOOK As Integer = 430    '0x1AE
    Public Const RECTYPE_SXDB As Integer = 198     '0xC6
    Public Const RECTYPE_SXDBEX As Integer = 290    '0x122
    Public Const RECTYPE_SXDI As Integer = 197     '0xC5
    Public Const RECTYPE_SXEX As Integer = 241     '0xF1
    Public Const RECTYPE_SXEXT As Integer = 220     '0xDC
    Public Const RECTYPE_SXFDBTYPE As Integer = 443     '0x1BB
    Public Const RECTYPE_SXFILT As Integer = 242     '0xF2
    Public Const RECTYPE_SXFORMAT As Integer = 251     '0xFB
    Public Const RECTYPE_SXFORMULA As Integer = 259     '0x103
    Public Const RECTYPE_SXFMLA As Integer = 249     '0xF9
    Public Const RECTYPE_SXIDSTM As Integer = 213     '0xD5
    Public Const RECTYPE_SXIVD As Integer = 180     '0xB4
    Public Const RECTYPE_SXLI As Integer = 181     '0xB5
    Public Const RECTYPE_SXNAME As Integer = 246     '0xF6
    Public Const RECTYPE_SXPAIR As Integer = 248     '0xF8
    Public Const RECTYPE_SXPI As Integer = 182     '0xB6
    Public Const RECTYPE_SXRULE As Integer = 240     '0xF0
    Public Const RECTYPE_SXSTRING As Integer = 205     '0xCD
    Public Const RECTYPE_SXSELECT As Integer = 247     '0xF7
    Public Const RECTYPE_SXTBL As Integer = 208     '0xD0
    Public Const RECTYPE_SXTBPG As Integer = 210     '0xD2
    Public Const RECTYPE_SXTBRGIITM As Integer = 209     '0xD1
    Public Const RECTYPE_SXVD As Integer = 177     '0xB1
    ''' <summary>
    ''' 256 is exactly 0x100, the first code that needs a second byte. Values from here up cannot be
    ''' stored in a single byte.
    ''' </summary>
    Public Const RECTYPE_SXVDEX As Integer = 256    '0x100
    Public Const RECTYPE_SXVI As Integer = 178     '0xB2
    Public Const RECTYPE_SXVIEW As Integer = 176     '0xB0
    Public Const RECTYPE_SXVS As Integer = 227     '0xE3
    ''' <summary>
    ''' 317 is 1*256 + 3*16 + 13, which is 0x13D. The 0x1xx entries are spread through the
    ''' alphabetical list, so a numeric range check cannot replace comparisons by name.
    ''' </summary>
    Public Const RECTYPE_TABID As Integer = 317   '0x13D
    Public Const RECTYPE_TABIDCONF As Integer = 234     '0xEA
    Public Const RECTYPE_TABLE As Integer = 566     '0x236
    Public Const RECTYPE_TEMPLATE As Integer = 96     '0x60
    Public Const RECTYPE_TOPMARGIN As Integer = 40     ' &H28
    Public Const RECTYPE_TXO As Integer = 438     '0x1B6
    Public Const RECTYPE_UDDESC As Integer = 223     '0xDF
    Public Const RECTYPE_UNCALCED As Integer = 94     '0x5E
    Public Const RECTYPE_USERBVIEW As Integer = 425    '0x1A9
    Public Const RECTYPE_USERSVIEWBEGIN As Integer = 426    '0x1AA
    Public Const RECTYPE_USERSVIEWEND As Integer = 427    '0x1AB
    Public Const RECTYPE_USESELFS As Integer = 352    '0x160
    Public Const RECTYPE_VCENTER As Integer = 132    '0x84
    Public Const RECTYPE_VERTICALPAGEBREAKS As Integer = 26     ' &H1A
    Public Const RECTYPE_WINDOW1 As Integer = 61     ' &H3D
    ''' <summary>
    ''' 574 is 2*256 + 3*16 + 14, which is 0x23E, in the same high-byte-2 band as RECTYPE_RK and
    ''' RECTYPE_STYLE.
    ''' </summary>
    Public Const RECTYPE_WINDOW2 As Integer = 574    '0x23E
    Public Const RECTYPE_WINDOWPROTECT As Integer = 25     ' &H19
    Public Const RECTYPE_WRITEACCESS As Integer = 92     '0x5C
    Public Const RECTYPE_WRITEPROT As Integer = 134     '0x86
    Public Const RECTYPE_WSBOOL As Integer = 129     '0x81
    Public Const RECTYPE_XCT As Integer = 89     '0x59
    Public Const RECTYPE_XF As Integer = 224     '0xE0
    Public Const RECTYPE_XL5MODIFY As Integer = 354    '0x162
    ''' <summary>
    ''' These last three entries follow the alphabetical run instead of sitting in it. New constants
    ''' can go anywhere in the region without changing any value, because each Const stands on its
    ''' own. The hex note for 191 is 0xBF, which is 11*16 + 15.
    ''' </summary>
    Public Const RECTYPE_TOOLBARHDR As Integer = 191    '0xBF
    Public Const RECTYPE_TOOLBAREND As Integer = 192    '0xC0
    ''' <summary>
    ''' 229 is 14*16 + 5, which is &amp;HE5. Before adding a constant, check that its decimal value
    ''' does not already appear under another name in this list. A Select Case over these names
    ''' takes the first branch whose value matches.
    ''' </summary>
    Public Const RECTYPE_MERGEDCELLS As Integer = 229     ' &HE5
#End Region

End Class
