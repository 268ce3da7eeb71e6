' Loads the lookup tables that the bar code control needs for its selected symbology and releases
' every other table. SetTableValues reads the symbology field, builds fresh arrays only for the
' tables that this symbology uses, and assigns Nothing to all the rest. After a call, the tables
' that are not Nothing therefore match the active symbology, and code that encodes with another
' symbology finds its own tables empty until the method runs again. The tables take three shapes:
' jagged arrays of {character, pattern} pairs, flat arrays whose positions line up with character
' codes or with another table, and short parity-letter lists for the UPC and EAN family. Patterns
' are written as n/w element letters, as digit strings of element widths, or as 0/1 strings for
' the postal codes.
Option Strict On

Namespace MidaDex.Windows.Forms.LinearBarCode
Partial Public Class LinearEncoder
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds the table fields from the current value of symbology. Each branch assigns every
    ''' table field, either to a new array or to Nothing, so the object never keeps tables from an
    ''' earlier symbology once a matching branch has run. Every call allocates new arrays even when
    ''' the symbology has not changed, replacing the previous references.
    ''' </summary>
    Private Sub SetTableValues()
        ' The Select has no Case Else, so a symbology value that matches none of the branches
        ' leaves every table exactly as the previous call left it, including tables for a
        ' different symbology.
        Select Case symbology
            ' Plain Code 39 needs only set39. Every other table is cleared below, including
            ' set39Ext, which only the extended branch fills.
            Case Symbologies.Code39
                ' Each row pairs one character with nine element letters, n for narrow and w for
                ' wide, and every pattern has exactly three w. For example, "A" maps to
                ' "wnnnnwnnw". The row order runs 0 to 9, then A to Z, then - . space $ / + % and
                ' finally "*", the start and stop character of Code 39, so the table holds 44
                ' rows.
                set39 = New String()() _
                {
                    ({"0", "nnnwwnwnn"}), _
                    ({"1", "wnnwnnnnw"}), _
                    ({"2", "nnwwnnnnw"}), _
                    ({"3", "wnwwnnnnn"}), _
                    ({"4", "nnnwwnnnw"}), _
                    ({"5", "wnnwwnnnn"}), _
                    ({"6", "nnwwwnnnn"}), _
                    ({"7", "nnnwnnwnw"}), _
                    ({"8", "wnnwnnwnn"}), _
                    ({"9", "nnwwnnwnn"}), _
                    ({"A", "wnnnnwnnw"}), _
                    ({"B", "nnwnnwnnw"}), _
                    ({"C", "wnwnnwnnn"}), _
                    ({"D", "nnnnwwnnw"}), _
                    ({"E", "wnnnwwnnn"}), _
                    ({"F", "nnwnwwnnn"}), _
                    ({"G", "nnnnnwwnw"}), _
                    ({"H", "wnnnnwwnn"}), _
                    ({"I", "nnwnnwwnn"}), _
                    ({"J", "nnnnwwwnn"}), _
                    ({"K", "wnnnnnnww"}), _
                    ({"L", "nnwnnnnww"}), _
                    ({"M", "wnwnnnnwn"}), _
                    ({"N", "nnnnwnnww"}), _
                    ({"O", "wnnnwnnwn"}), _
                    ({"P", "nnwnwnnwn"}), _
                    ({"Q", "nnnnnnwww"}), _
                    ({"R", "wnnnnnwwn"}), _
                    ({"S", "nnwnnnwwn"}), _
                    ({"T", "nnnnwnwwn"}), _
                    ({"U", "wwnnnnnnw"}), _
                    ({"V", "nwwnnnnnw"}), _
                    ({"W", "wwwnnnnnn"}), _
                    ({"X", "nwnnwnnnw"}), _
                    ({"Y", "wwnnwnnnn"}), _
                    ({"Z", "nwwnwnnnn"}), _
                    ({"-", "nwnnnnwnw"}), _
                    ({".", "wwnnnnwnn"}), _
                    ({" ", "nwwnnnwnn"}), _
                    ({"$", "nwnwnwnnn"}), _
                    ({"/", "nwnwnnnwn"}), _
                    ({"+", "nwnnnwnwn"}), _
                    ({"%", "nnnwnwnwn"}), _
                    ({"*", "nwnnwnwnn"})}
                'Initialize other tables to nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing

            ' Extended Code 39 loads the same set39 rows as plain Code 39 plus set39Ext. set39Ext
            ' maps any character onto one or two set39 characters, so both tables must be present
            ' together.
            Case Symbologies.Code39Ext
                ' This table is identical to the one in the plain Code 39 branch. A change to one
                ' copy must be repeated here, or the two symbologies will draw different bars for
                ' the same character.
                set39 = New String()() _
                {
                    ({"0", "nnnwwnwnn"}), _
                    ({"1", "wnnwnnnnw"}), _
                    ({"2", "nnwwnnnnw"}), _
                    ({"3", "wnwwnnnnn"}), _
                    ({"4", "nnnwwnnnw"}), _
                    ({"5", "wnnwwnnnn"}), _
                    ({"6", "nnwwwnnnn"}), _
                    ({"7", "nnnwnnwnw"}), _
                    ({"8", "wnnwnnwnn"}), _
                    ({"9", "nnwwnnwnn"}), _
                    ({"A", "wnnnnwnnw"}), _
                    ({"B", "nnwnnwnnw"}), _
                    ({"C", "wnwnnwnnn"}), _
                    ({"D", "nnnnwwnnw"}), _
                    ({"E", "wnnnwwnnn"}), _
                    ({"F", "nnwnwwnnn"}), _
                    ({"G", "nnnnnwwnw"}), _
                    ({"H", "wnnnnwwnn"}), _
                    ({"I", "nnwnnwwnn"}), _
                    ({"J", "nnnnwwwnn"}), _
                    ({"K", "wnnnnnnww"}), _
                    ({"L", "nnwnnnnww"}), _
                    ({"M", "wnwnnnnwn"}), _
                    ({"N", "nnnnwnnww"}), _
                    ({"O", "wnnnwnnwn"}), _
                    ({"P", "nnwnwnnwn"}), _
                    ({"Q", "nnnnnnwww"}), _
                    ({"R", "wnnnnnwwn"}), _
                    ({"S", "nnwnnnwwn"}), _
                    ({"T", "nnnnwnwwn"}), _
                    ({"U", "wwnnnnnnw"}), _
                    ({"V", "nwwnnnnnw"}), _
                    ({"W", "wwwnnnnnn"}), _
                    ({"X", "nwnnwnnnw"}), _
                    ({"Y", "wwnnwnnnn"}), _
                    ({"Z", "nwwnwnnnn"}), _
                    ({"-", "nwnnnnwnw"}), _
                    ({".", "wwnnnnwnn"}), _
                    ({" ", "nwwnnnwnn"}), _
                    ({"$", "nwnwnwnnn"}), _
                    ({"/", "nwnwnnnwn"}), _
                    ({"+", "nwnnnwnwn"}), _
                    ({"%", "nnnwnwnwn"}), _
                    ({"*", "nwnnwnwnn"})}
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                ' Holds 128 entries, eight per source line. Position n lines up with character
                ' code n: position 32 holds " ", position 48 holds "0", and position 65 holds "A".
                ' Every entry consists only of characters found in set39. For example, position 97
                ' holds "+A", which becomes the set39 patterns for "+" ("nwnnnwnwn") followed by
                ' those for "A" ("wnnnnwnnw"). Positions 0 to 31 and 127 use the $ and % prefixes.
                Me.set39Ext = New String() _
                {"%U", "$A", "$B", "$C", "$D", "$E", "$F", "$G", _
                 "$H", "$I", "$J", "$K", "$L", "$M", "$N", "$O", _
                 "$P", "$Q", "$R", "$S", "$T", "$U", "$V", "$W", _
                 "$X", "$Y", "$Z", "%A", "%B", "%C", "%D", "%E", _
                 " ", "/A", "/B", "/C", "/D", "/E", "/F", "/G", _
                 "/H", "/I", "/J", "/K", "/L", "-", ".", "/O", _
                 "0", "1", "2", "3", "4", "5", "6", "7", _
                 "8", "9", "/Z", "%F", "%G", "%H", "%I", "%J", _
                 "%V", "A", "B", "C", "D", "E", "F", "G", _
                 "H", "I", "J", "K", "L", "M", "N", "O", _
                 "P", "Q", "R", "S", "T", "U", "V", "W", _
                 "X", "Y", "Z", "%K", "%L", "%M", "%N", "%O", _
                 "%W", "+A", "+B", "+C", "+D", "+E", "+F", "+G", _
                 "+H", "+I", "+J", "+K", "+L", "+M", "+N", "+O", _
                 "+P", "+Q", "+R", "+S", "+T", "+U", "+V", "+W", _
                 "+X", "+Y", "+Z", "%P", "%Q", "%R", "%S", "%T"}
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing

            ' Code 93 needs only set93. All the Code 39, 2 of 5, UPC, EAN, Code 128, postal and
            ' Telepen tables are cleared.
            Case Symbologies.Code93
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing

                ' Each pattern is six digits, each digit being the width of one element, and every
                ' pattern adds up to 9. For example, "0" maps to "131112", which is 1+3+1+1+1+2 =
                ' 9. After the 43 characters shared with Code 39's set come four rows keyed "_1"
                ' to "_4", which give 47 rows in all. The two-character keys let set93Ext refer to
                ' them by name.
                Me.set93 = New String()() _
                {
                    ({"0", "131112"}), _
                    ({"1", "111213"}), _
                    ({"2", "111312"}), _
                    ({"3", "111411"}), _
                    ({"4", "121113"}), _
                    ({"5", "121212"}), _
                    ({"6", "121311"}), _
                    ({"7", "111114"}), _
                    ({"8", "131211"}), _
                    ({"9", "141111"}), _
                    ({"A", "211113"}), _
                    ({"B", "211212"}), _
                    ({"C", "211311"}), _
                    ({"D", "221112"}), _
                    ({"E", "221211"}), _
                    ({"F", "231111"}), _
                    ({"G", "112113"}), _
                    ({"H", "112212"}), _
                    ({"I", "112311"}), _
                    ({"J", "122112"}), _
                    ({"K", "132111"}), _
                    ({"L", "111123"}), _
                    ({"M", "111222"}), _
                    ({"N", "111321"}), _
                    ({"O", "121122"}), _
                    ({"P", "131121"}), _
                    ({"Q", "212112"}), _
                    ({"R", "212211"}), _
                    ({"S", "211122"}), _
                    ({"T", "211221"}), _
                    ({"U", "221121"}), _
                    ({"V", "222111"}), _
                    ({"W", "112122"}), _
                    ({"X", "112221"}), _
                    ({"Y", "122121"}), _
                    ({"Z", "123111"}), _
                    ({"-", "121131"}), _
                    ({".", "311112"}), _
                    ({" ", "311211"}), _
                    ({"$", "321111"}), _
                    ({"/", "112131"}), _
                    ({"+", "113121"}), _
                    ({"%", "211131"}), _
                    ({"_1", "121221"}), _
                    ({"_2", "312111"}), _
                    ({"_3", "311121"}), _
                    ({"_4", "122211"})}
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing

            ' Extended Code 93 loads set93 together with set93Ext. Without set93, the two-part
            ' entries of set93Ext would have no patterns to resolve to.
            Case Symbologies.Code93Ext
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                ' This is the same 47-row table as in the plain Code 93 branch, so edits to either
                ' copy must be kept in step.
                Me.set93 = New String()() _
                {
                    ({"0", "131112"}), _
                    ({"1", "111213"}), _
                    ({"2", "111312"}), _
                    ({"3", "111411"}), _
                    ({"4", "121113"}), _
                    ({"5", "121212"}), _
                    ({"6", "121311"}), _
                    ({"7", "111114"}), _
                    ({"8", "131211"}), _
                    ({"9", "141111"}), _
                    ({"A", "211113"}), _
                    ({"B", "211212"}), _
                    ({"C", "211311"}), _
                    ({"D", "221112"}), _
                    ({"E", "221211"}), _
                    ({"F", "231111"}), _
                    ({"G", "112113"}), _
                    ({"H", "112212"}), _
                    ({"I", "112311"}), _
                    ({"J", "122112"}), _
                    ({"K", "132111"}), _
                    ({"L", "111123"}), _
                    ({"M", "111222"}), _
                    ({"N", "111321"}), _
                    ({"O", "121122"}), _
                    ({"P", "131121"}), _
                    ({"Q", "212112"}), _
                    ({"R", "212211"}), _
                    ({"S", "211122"}), _
                    ({"T", "211221"}), _
                    ({"U", "221121"}), _
                    ({"V", "222111"}), _
                    ({"W", "112122"}), _
                    ({"X", "112221"}), _
                    ({"Y", "122121"}), _
                    ({"Z", "123111"}), _
                    ({"-", "121131"}), _
                    ({".", "311112"}), _
                    ({" ", "311211"}), _
                    ({"$", "321111"}), _
                    ({"/", "112131"}), _
                    ({"+", "113121"}), _
                    ({"%", "211131"}), _
                    ({"_1", "121221"}), _
                    ({"_2", "312111"}), _
                    ({"_3", "311121"}), _
                    ({"_4", "122211"})}
                ' Laid out like set39Ext: 128 entries, where position n lines up with character
                ' code n. Shifted characters use the "_1" to "_4" keys of set93 in place of the $
                ' % / + prefixes. For example, position 97 holds "_4A", which becomes set93's "_4"
                ' ("122211") and then "A" ("211113"). Position 0 holds "_2U", and the plain
                ' characters such as "A" at position 65 stay single entries.
                Me.set93Ext = New String() _
                {"_2U", "_1A", "_1B", "_1C", "_1D", "_1E", "_1F", "_1G", _
                 "_1H", "_1I", "_1J", "_1K", "_1L", "_1M", "_1N", "_1O", _
                 "_1P", "_1Q", "_1R", "_1S", "_1T", "_1U", "_1V", "_1W", _
                 "_1X", "_1Y", "_1Z", "_2A", "_2B", "_2C", "_2D", "_2E", _
                 " ", "_3A", "_3B", "_3C", "_3D", "_3E", "_3F", "_3G", _
                 "_3H", "_3I", "_3J", "_3K", "_3L", "-", ".", "_3O", _
                 "0", "1", "2", "3", "4", "5", "6", "7", _
                 "8", "9", "_3Z", "_2F", "_2G", "_2H", "_2I", "_2J", _
                 "_2V", "A", "B", "C", "D", "E", "F", "G", _
                 "H", "I", "J", "K", "L", "M", "N", "O", _
                 "P", "Q", "R", "S", "T", "U", "V", "W", _
                 "X", "Y", "Z", "_2K", "_2L", "_2M", "_2N", "_2O", _
                 "_2W", "_4A", "_4B", "_4C", "_4D", "_4E", "_4F", "_4G", _
                 "_4H", "_4I", "_4J", "_4K", "_4L", "_4M", "_4N", "_4O", _
                 "_4P", "_4Q", "_4R", "_4S", "_4T", "_4U", "_4V", "_4W", _
                 "_4X", "_4Y", "_4Z", "_2P", "_2Q", "_2R", "_2S", "_2T"}
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing

            ' Interleaved 2 of 5 loads only set25. Ind25 and Mat25 below load an identical copy,
            ' so the three symbologies share the same digit patterns.
            Case Symbologies.Interleaved25
                Me.set39 = Nothing
                ' Ten digit rows, each with five elements of which exactly two are wide. For
                ' example, "0" maps to "nnwwn" and "3" maps to "wwnnn". Only digits have rows, so
                ' a lookup for any other character finds no match in this table.
                Me.set25 = New String()() _
                {
                    ({"0", "nnwwn"}), _
                    ({"1", "wnnnw"}), _
                    ({"2", "nwnnw"}), _
                    ({"3", "wwnnn"}), _
                    ({"4", "nnwnw"}), _
                    ({"5", "wnwnn"}), _
                    ({"6", "nwwnn"}), _
                    ({"7", "nnnww"}), _
                    ({"8", "wnnwn"}), _
                    ({"9", "nwnwn"})}
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' Code 11 loads only set11, and every other table is cleared. Note that set11 is built
            ' in a different branch from set25 even though several rows share the same letters.
            Case Symbologies.Code11
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                'set11
                Me.set11 = New String()() _
                {
                    ({"0", "nnnnw"}), _
                    ({"1", "wnnnw"}), _
                    ({"2", "nwnnw"}), _
                    ({"3", "wwnnn"}), _
                    ({"4", "nnwnw"}), _
                    ({"5", "wnwnn"}), _
                    ({"6", "nwwnn"}), _
                    ({"7", "nnnww"}), _
                    ({"8", "wnnwn"}), _
                    ({"9", "wnnnn"}), _
                    ({"-", "nnwnn"})}
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' Codabar needs only setCODABAR. Its 20 rows are the only table this branch leaves
            ' set.
            Case Symbologies.Codabar
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                ' Each row has seven element letters. There are rows for the ten digits, for - $ :
                ' / . + and for A to D, which close the table. The rows are stored in that order,
                ' so a search by character must compare keys rather than assume a digit's position
                ' equals its value past "9".
                Me.setCODABAR = New String()() _
                 {
                    ({"0", "nnnnnww"}), _
                    ({"1", "nnnnwwn"}), _
                    ({"2", "nnnwnnw"}), _
                    ({"3", "wwnnnnn"}), _
                    ({"4", "nnwnnwn"}), _
                    ({"5", "wnnnnwn"}), _
                    ({"6", "nwnnnnw"}), _
                    ({"7", "nwnnwnn"}), _
                    ({"8", "nwwnnnn"}), _
                    ({"9", "wnnwnnn"}), _
                    ({"-", "nnnwwnn"}), _
                    ({"$", "nnwwnnn"}), _
                    ({":", "wnnnwnw"}), _
                    ({"/", "wnwnnnw"}), _
                    ({".", "wnwnwnn"}), _
                    ({"+", "nnwnwnw"}), _
                    ({"A", "nnwwnwn"}), _
                    ({"B", "nwnwnnw"}), _
                    ({"C", "nnnwnww"}), _
                    ({"D", "nnnwwwn"})}
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' MSI loads only setMSI. All the tables for the other symbologies are cleared.
            Case Symbologies.MSI
                Me.set39 = Nothing
                Me.set25 = Nothing
                ' Each pattern is four n/w pairs, and a "wn" pair stands where a "nw" pair would
                ' mark the other bit. Reading "wn" as 1 gives the digit in binary. For example,
                ' "1" is nw nw nw wn, which is 0001, and "9" is wn nw nw wn, which is 1001. This
                ' rule holds for every row, so a new row could be checked against it.
                Me.setMSI = New String()() _
                {
                    ({"0", "nwnwnwnw"}), _
                    ({"1", "nwnwnwwn"}), _
                    ({"2", "nwnwwnnw"}), _
                    ({"3", "nwnwwnwn"}), _
                    ({"4", "nwwnnwnw"}), _
                    ({"5", "nwwnnwwn"}), _
                    ({"6", "nwwnwnnw"}), _
                    ({"7", "nwwnwnwn"}), _
                    ({"8", "wnnwnwnw"}), _
                    ({"9", "wnnwnwwn"})}
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' Industrial 2 of 5 reuses the same five-element digit table as Interleaved 2 of 5.
            ' Only set25 is set here.
            Case Symbologies.Ind25
                Me.set39 = Nothing
                ' This table matches set25 in the Interleaved25 and Mat25 branches row for row, so
                ' a change to one copy must be applied to all three.
                Me.set25 = New String()() _
                {
                    ({"0", "nnwwn"}), _
                    ({"1", "wnnnw"}), _
                    ({"2", "nwnnw"}), _
                    ({"3", "wwnnn"}), _
                    ({"4", "nnwnw"}), _
                    ({"5", "wnwnn"}), _
                    ({"6", "nwwnn"}), _
                    ({"7", "nnnww"}), _
                    ({"8", "wnnwn"}), _
                    ({"9", "nwnwn"})}
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' Matrix 2 of 5 also loads only set25. Any difference in bar layout from the other 2
            ' of 5 variants has to come from the code that reads the table, not from this data.
            Case Symbologies.Mat25
                Me.set39 = Nothing
                ' Same ten rows as the other two set25 copies, for example "7" maps to "nnnww".
                Me.set25 = New String()() _
                {
                    ({"0", "nnwwn"}), _
                    ({"1", "wnnnw"}), _
                    ({"2", "nwnnw"}), _
                    ({"3", "wwnnn"}), _
                    ({"4", "nnwnw"}), _
                    ({"5", "wnwnn"}), _
                    ({"6", "nwwnn"}), _
                    ({"7", "nnnww"}), _
                    ({"8", "wnnwn"}), _
                    ({"9", "nwnwn"})}
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' POSTNET needs only setPOSTNET. The Code 128 and EAN tables above it and the PLANET
            ' and Telepen tables below it are all cleared.
            Case Symbologies.Postnet
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                ' Each digit maps to five 0/1 flags, and every row has exactly two 1s. For
                ' example, "1" maps to "00011" and "0" maps to "11000". The fixed count of 1s is a
                ' property of every row, so a typo that changes it would show up as a row that
                ' breaks the pattern.
                Me.setPOSTNET = New String()() _
                {
                    ({"0", "11000"}), _
                    ({"1", "00011"}), _
                     ({"2", "00101"}), _
                     ({"3", "00110"}), _
                     ({"4", "01001"}), _
                     ({"5", "01010"}), _
                     ({"6", "01100"}), _
                     ({"7", "10001"}), _
                     ({"8", "10010"}), _
                     ({"9", "10100"})}
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' PLANET loads only setPLANET, and the POSTNET table is cleared even though the two
            ' have the same shape.
            Case Symbologies.Planet
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                ' Every row is the bitwise complement of the POSTNET row for the same digit, so
                ' each has exactly three 1s. For example, POSTNET "0" is "11000" and PLANET "0" is
                ' "00111"; for "7" they are "10001" and "01110".
                Me.setPLANET = New String()() _
                {({"0", "00111"}), _
                 ({"1", "11100"}), _
                 ({"2", "11010"}), _
                 ({"3", "11001"}), _
                 ({"4", "10110"}), _
                 ({"5", "10101"}), _
                 ({"6", "10011"}), _
                 ({"7", "01110"}), _
                 ({"8", "01101"}), _
                 ({"9", "01011"})}
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' Code 128 loads four parallel flat arrays: set128 with the patterns, and set128A,
            ' set128B and set128C with the characters each code set encodes at the same position.
            ' No jagged pair tables are used for this symbology.
            Case Symbologies.Code128
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                ' Holds 103 patterns for positions 0 to 102, eleven per source line except the
                ' last. Each has six width digits that add up to 11. For example, position 0 is
                ' "212222" (2+1+2+2+2+2 = 11), and position 33 is "111323". A character found at
                ' position p in set128A, set128B or set128C is paired with set128(p).
                Me.set128 = New String() _
                {"212222", "222122", "222221", "121223", "121322", "131222", "122213", "122312", "132212", "221213", "221312", _
                 "231212", "112232", "122132", "122231", "113222", "123122", "123221", "223211", "221132", "221231", "213212", _
                 "223112", "312131", "311222", "321122", "321221", "312212", "322112", "322211", "212123", "212321", "232121", _
                 "111323", "131123", "131321", "112313", "132113", "132311", "211313", "231113", "231311", "112133", "112331", _
                 "132131", "113123", "113321", "133121", "313121", "211331", "231131", "213113", "213311", "213131", "311123", _
                 "311321", "331121", "312113", "312311", "332111", "314111", "221411", "431111", "111224", "111422", "121124", _
                 "121421", "141122", "141221", "112214", "112412", "122114", "122411", "142112", "142211", "241211", "221114", _
                 "413111", "241112", "134111", "111242", "121142", "121241", "114212", "124112", "124211", "411212", "421112", _
                 "421211", "212141", "214121", "412121", "111143", "111341", "131141", "114113", "114311", "411113", "411311", _
                 "113141", "114131", "311141", "411131"}
                ' Laid out in parallel with set128, with 103 entries. Positions 0 to 63 hold space
                ' through "_", and position 64 onward holds ChrW(0) upward. Positions 95 to 102
                ' hold the single accented characters Ã to Ê, which sit at the same positions in
                ' set128B. For example, "A" is at position 33, so its pattern is set128(33),
                ' "111323".
                Me.set128A = New String() _
                {" ", "!", """", "#", "$", "%", "&", "'", "(", ")", "*", "+", ",", "-", _
                 ".", "/", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", ":", ";", _
                 "<", "=", ">", "?", "@", "A", "B", "C", "D", "E", "F", "G", "H", "I", _
                 "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", _
                 "X", "Y", "Z", "[", "\", "]", "^", "_", ChrW(0), ChrW(1), ChrW(2), ChrW(3), ChrW(4), ChrW(5), ChrW(6), ChrW(7), _
                 ChrW(8), ChrW(9), ChrW(10), ChrW(11), ChrW(12), ChrW(13), ChrW(14), ChrW(15), ChrW(16), ChrW(17), ChrW(18), ChrW(19), ChrW(20), ChrW(21), ChrW(22), ChrW(23), _
                 ChrW(24), ChrW(25), ChrW(26), ChrW(27), ChrW(28), ChrW(29), ChrW(30), "Ã", "Ä", "Å", "Æ", "Ç", "È", "É", "Ê"}
                ' Also 103 entries in step with set128. Positions 0 to 94 run from space to "~",
                ' and positions 95 to 102 repeat the same accented markers Ã to Ê as set128A. A
                ' plain character found in both A and B, such as "A" at 33, resolves to the same
                ' pattern in either set.
                Me.set128B = New String() _
                {" ", "!", """", "#", "$", "%", "&", "'", "(", ")", "*", "+", ",", "-", _
                ".", "/", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", ":", ";", _
                "<", "=", ">", "?", "@", "A", "B", "C", "D", "E", "F", "G", "H", "I", _
                "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", _
                "X", "Y", "Z", "[", "\", "]", "^", "_", "`", "a", "b", "c", "d", "e", _
                "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", _
                "t", "u", "v", "w", "x", "y", "z", "{", "|", "}", "~", "Ã", "Ä", "Å", _
                "Æ", "Ç", "È", "É", "Ê"}
                ' Positions 0 to 99 hold the two-digit pairs "00" to "99", so a pair's numeric
                ' value equals its position. For example, "42" is at position 42 and uses
                ' set128(42). Positions 100 to 102 hold the doubled markers ÈÈ, ÉÉ and ÊÊ, which
                ' match the single È, É and Ê at the same positions in sets A and B.
                Me.set128C = New String() _
                {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", _
                "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", _
                "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", _
                "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99", "ÈÈ", "ÉÉ", "ÊÊ"}
                ' The postal and Telepen tables are cleared last. This completes the rule that
                ' each branch assigns every table field.
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' EAN-13 loads the UPC-E odd and even tables, the three EAN digit tables, the EAN
            ' parity list and the five-digit supplement list. UPC-A's own tables and the UPC-E
            ' system lists stay Nothing.
            Case Symbologies.Ean13
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                ' Each pattern is four width digits adding up to 7. For example, "0" maps to
                ' "3211". This table holds the same rows as setEANLeftA, setEANRight and
                ' setUPCALeft.
                Me.setUPCEOdd = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}
                ' Each row is the matching setUPCEOdd row written backwards. For example, odd "0"
                ' is "3211" and even "0" is "1123"; odd "1" is "2221" and even "1" is "1222".
                ' setEANLeftB holds the same rows.
                Me.setUPCEEven = New String()() _
                {
                    ({"0", "1123"}), _
                    ({"1", "1222"}), _
                    ({"2", "2212"}), _
                    ({"3", "1141"}), _
                    ({"4", "2311"}), _
                    ({"5", "1321"}), _
                    ({"6", "4111"}), _
                    ({"7", "2131"}), _
                    ({"8", "3121"}), _
                    ({"9", "2113"})}
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                ' Holds the same ten rows as setUPCEOdd. The A suffix matches the letter A used in
                ' setEANCode entries.
                Me.setEANLeftA = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}
                ' Holds the same reversed rows as setUPCEEven, for example "6" maps to "4111". The
                ' B suffix matches the letter B used in setEANCode entries.
                Me.setEANLeftB = New String()() _
                {
                    ({"0", "1123"}), _
                    ({"1", "1222"}), _
                    ({"2", "2212"}), _
                    ({"3", "1141"}), _
                    ({"4", "2311"}), _
                    ({"5", "1321"}), _
                    ({"6", "4111"}), _
                    ({"7", "2131"}), _
                    ({"8", "3121"}), _
                    ({"9", "2113"})}
                ' Holds rows identical to setEANLeftA. The EAN-13 digit tables are therefore built
                ' from only two distinct pattern sets.
                Me.setEANRight = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}

                ' Ten entries, one per position 0 to 9, each made of five A/B letters. Position 0
                ' is all A, and every other entry starts with at least one B or uses B more than
                ' once. For example, position 1 is "ABABB". The letters correspond to the A and B
                ' suffixes of the left-hand digit tables.
                Me.setEANCode = New String() _
                {"AAAAA", "ABABB", "ABBAB", _
                 "ABBBA", "BAABB", "BBAAB", _
                 "BBBAA", "BABAB", "BABBA", _
                 "BBABA"}
                ' Ten entries of five E/O letters, each with exactly two E and three O. For
                ' example, position 0 is "EEOOO" and position 9 is "OOEOE". E and O correspond to
                ' the Even and Odd suffixes of setUPCEEven and setUPCEOdd. The same list is loaded
                ' unchanged by the Ean13, Ean8, UPCe and UPCa branches.
                Me.fiveSuplement = New String() _
                {"EEOOO", "EOEOO", "EOOEO", _
                             "EOOOE", "OEEOO", "OOEEO", _
                             "OOOEE", "OEOEO", "OEOOE", _
                             "OOEOE"}

                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' EAN-8 loads the same set of tables as EAN-13, including setEANCode and
            ' fiveSuplement. A change to the EAN data must therefore be made in both branches.
            Case Symbologies.Ean8
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                ' This is identical to setUPCEOdd in the EAN-13, UPC-E and UPC-A branches, for
                ' example "9" maps to "3112".
                Me.setUPCEOdd = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}
                Me.setUPCEEven = New String()() _
                {
                    ({"0", "1123"}), _
                    ({"1", "1222"}), _
                    ({"2", "2212"}), _
                    ({"3", "1141"}), _
                    ({"4", "2311"}), _
                    ({"5", "1321"}), _
                    ({"6", "4111"}), _
                    ({"7", "2131"}), _
                    ({"8", "3121"}), _
                    ({"9", "2113"})}
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}
                Me.setEANLeftB = New String()() _
                {
                    ({"0", "1123"}), _
                    ({"1", "1222"}), _
                    ({"2", "2212"}), _
                    ({"3", "1141"}), _
                    ({"4", "2311"}), _
                    ({"5", "1321"}), _
                    ({"6", "4111"}), _
                    ({"7", "2131"}), _
                    ({"8", "3121"}), _
                    ({"9", "2113"})}
                Me.setEANRight = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}
                ' This is the same ten-entry A/B list that the EAN-13 branch builds.
                Me.setEANCode = New String() _
                {"AAAAA", "ABABB", "ABBAB", _
                 "ABBBA", "BAABB", "BBAAB", _
                 "BBBAA", "BABAB", "BABBA", _
                 "BBABA"}
                ' This is the same two-E, three-O supplement list as in every other UPC and EAN
                ' branch.
                Me.fiveSuplement = New String() _
                {"EEOOO", "EOEOO", "EOOEO", _
                             "EOOOE", "OEEOO", "OOEEO", _
                             "OOOEE", "OEOEO", "OEOOE", _
                             "OOEOE"}
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' UPC-E loads the odd and even digit tables, the two number-system parity lists and
            ' the supplement list. It clears all the EAN tables, so setEANCode is Nothing while
            ' this symbology is active.
            Case Symbologies.UPCe
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                ' These are the odd-parity widths, each adding up to 7; "5" maps to "1231".
                Me.setUPCEOdd = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}
                ' These are the even-parity widths, each being the odd row reversed; "5" maps to
                ' "1321", the reverse of "1231".
                Me.setUPCEEven = New String()() _
                {
                    ({"0", "1123"}), _
                    ({"1", "1222"}), _
                    ({"2", "2212"}), _
                    ({"3", "1141"}), _
                    ({"4", "2311"}), _
                    ({"5", "1321"}), _
                    ({"6", "4111"}), _
                    ({"7", "2131"}), _
                    ({"8", "3121"}), _
                    ({"9", "2113"})}
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                ' Ten entries of six E/O letters, each with three E and three O. For example,
                ' position 0 is "EEEOOO" and position 5 is "EOOEEO".
                Me.UPCESystem0 = New String() _
                {"EEEOOO", "EEOEOO", "EEOOEO", _
                 "EEOOOE", "EOEEOO", "EOOEEO", _
                 "EOOOEE", "EOEOEO", "EOEOOE", _
                 "EOOEOE"}
                ' Each entry is the UPCESystem0 entry at the same position with every E and O
                ' swapped. For example, "EEEOOO" becomes "OOOEEE" and "EOEEOO" at position 4
                ' becomes "OEOOEE". The two lists must stay complementary.
                Me.UPCESystem1 = New String() _
                {"OOOEEE", "OOEOEE", "OOEEOE", _
                 "OOEEEO", "OEOOEE", "OEEOOE", _
                 "OEEEOO", "OEOEOE", "OEOEEO", _
                 "OEEOEO"}
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                ' This supplement list matches the one in the EAN branches, for example position 3
                ' is "EOOOE".
                Me.fiveSuplement = New String() _
                {"EEOOO", "EOEOO", "EOOEO", _
                             "EOOOE", "OEEOO", "OOEEO", _
                             "OOOEE", "OEOEO", "OEOOE", _
                             "OOEOE"}
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' UPC-A loads its own left and right digit tables plus the UPC-E odd and even tables
            ' and the supplement list. The UPC-E system lists and all the EAN tables are cleared.
            Case Symbologies.UPCa
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                ' These are the same four-width rows as setUPCEOdd, each adding up to 7.
                Me.setUPCALeft = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}
                ' This holds rows identical to setUPCALeft, so both halves of a UPC-A symbol read
                ' their widths from matching data.
                Me.setUPCARight = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}
                ' This is the same odd-parity table as in the EAN and UPC-E branches.
                Me.setUPCEOdd = New String()() _
                {
                    ({"0", "3211"}), _
                    ({"1", "2221"}), _
                    ({"2", "2122"}), _
                    ({"3", "1411"}), _
                    ({"4", "1132"}), _
                    ({"5", "1231"}), _
                    ({"6", "1114"}), _
                    ({"7", "1312"}), _
                    ({"8", "1213"}), _
                    ({"9", "3112"})}
                ' This is the same reversed even-parity table as in the EAN and UPC-E branches,
                ' for example "8" maps to "3121".
                Me.setUPCEEven = New String()() _
                {
                    ({"0", "1123"}), _
                   ({"1", "1222"}), _
                   ({"2", "2212"}), _
                   ({"3", "1141"}), _
                   ({"4", "2311"}), _
                   ({"5", "1321"}), _
                   ({"6", "4111"}), _
                   ({"7", "2131"}), _
                   ({"8", "3121"}), _
                   ({"9", "2113"})}
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                ' This is the same ten-entry supplement list, loaded here alongside the UPC-A
                ' tables.
                Me.fiveSuplement = New String() _
                {"EEOOO", "EOEOO", "EOOEO", _
                             "EOOOE", "OEEOO", "OOEEO", _
                             "OOOEE", "OEOEO", "OEOOE", _
                             "OOEOE"}
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                Me.setTELEPEN = Nothing
                Me.setCompressedTELEPEN = Nothing
            ' Telepen loads two parallel 128-entry tables: the bar patterns and the compressed
            ' keys that share their positions. Every other table is cleared first.
            Case Symbologies.Telepen
                Me.set39 = Nothing
                Me.set25 = Nothing
                Me.setMSI = Nothing
                Me.set11 = Nothing
                Me.setCODABAR = Nothing
                Me.setUPCALeft = Nothing
                Me.setUPCARight = Nothing
                Me.setUPCEOdd = Nothing
                Me.setUPCEEven = Nothing
                Me.set39Ext = Nothing
                Me.set93 = Nothing
                Me.set93Ext = Nothing
                Me.UPCESystem0 = Nothing
                Me.UPCESystem1 = Nothing
                Me.setEANLeftA = Nothing
                Me.setEANLeftB = Nothing
                Me.setEANRight = Nothing
                Me.setEANCode = Nothing
                Me.fiveSuplement = Nothing
                Me.set128 = Nothing
                Me.set128A = Nothing
                Me.set128B = Nothing
                Me.set128C = Nothing
                Me.setPOSTNET = Nothing
                Me.setPLANET = Nothing
                ' Holds 128 n/w patterns of differing lengths, three per source line, with a
                ' single-entry line closing each half of 64. Two positions hold constants rather
                ' than literals: TELEPEN_START_1 at position 95 and TELEPEN_STOP_1 at position
                ' 122. Positions line up one for one with setCompressedTELEPEN, so for example the
                ' pair "42" at position 69 there pairs with "nnwwwnnnn" here.
                Me.setTELEPEN = New String() _
                {"wnwnwnw", "nnwnwnwnn", "wwwnwnn", _
                "nnnnwnwnw", "wnnnwnwnn", "nnwwwnw", _
                "nwnwwnw", "nnnnnnwnwnn", "wnwwwnn", _
                "nnwnnnwnw", "wwnnwnw", "nnnnwwwnn", _
                "wnnnnnwnw", "nnnwnwwnn", "nwnnnwwnn", _
                "nnnnnnnnwnw", "wnwnnnwnn", "nnwnwww", _
                "wwwww", "nnnnwnnnwnn", "wnnnwww", _
                "nnwwnnwnn", "nwnwnnwnn", "nnnnnnwww", _
                "wnnwnww", "nnwnnnnnwnn", "wwnnnnwnn", _
                "nnnnnwnww", "wnnnnnnnwnn", "nnnwnnnww", _
                "nwnnnnnww", "nnnnnnnnnnwnn", "wnwnwwn", _
                "nnwnwnnnw", "wwwnnnw", "nnnnwnwwn", _
                "wnnnwnnnw", "nnwwwwn", "nwnwwwn", _
                "nnnnnnwnnnw", "wnwwnnw", "nnwnnnwwn", _
                "wwnnwwn", "nnnnwwnnw", "wnnnnnwwn", _
                "nnnwnwnnw", "nwnnnwnnw", "nnnnnnnnwwn", _
                "wnwnnnnnw", "nnwnnwnwn", "wwnwnwn", _
                "nnnnwnnnnnw", "wnnnnwnwn", "nnwwnnnnw", _
                "nwnwnnnnw", "nnnnnnnwnwn", "wnnwnnnwn", _
                "nnwnnnnnnnw", "wwnnnnnnw", "nnnnnwnnnwn", _
                "wnnnnnnnnnw", "nnnwnnnnnwn", "nwnnnnnnnwn", _
                "nnnnnnnnnnnnw", _
                "wnwnwnnnn", "nnwnwnww", "wwwnww", _
                "nnnnwnwnnnn", "wnnnwnww", "nnwwwnnnn", _
                "nwnwwnnnn", "nnnnnnwnww", "wnwwww", _
                "nnwnnnwnnnn", "wwnnwnnnn", "nnnnwwww", _
                "wnnnnnwnnnn", "nnnwnwww", "nwnnnwww", _
                "nnnnnnnnwnnnn", "wnwnnnww", "nnwnwwnnn", _
                "wwwwnnn", "nnnnwnnnww", "wnnnwwnnn", _
                "nnwwnnww", "nwnwnnww", "nnnnnnwwnnn", _
                "wnnwnwnnn", "nnwnnnnnww", "wwnnnnww", _
                "nnnnnwnwnnn", "wnnnnnnnww", "nnnwnnnwnnn", _
                "nwnnnnnwnnn", TELEPEN_START_1, "wnwnnwnw", _
                "nnwnwnnnnnn", "wwwnnnnnn", "nnnnwnnwnw", _
                "wnnnwnnnnnn", "nnwwnwnw", "nwnwnwnw", _
                "nnnnnnwnnnnnn", "wnwwnnnnn", "nnwnnnnwnw", _
                "wwnnnwnw", "nnnnwwnnnnn", "wnnnnnnwnw", _
                "nnnwnwnnnnn", "nwnnnwnnnnn", "nnnnnnnnnwnw", _
                "wnwnnnnnnnn", "nnwnnwnnnw", "wwnwnnnw", _
                "nnnnwnnnnnnnn", "wnnnnwnnnw", "nnwwnnnnnnn", _
                "nwnwnnnnnnn", "nnnnnnnwnnnw", "wnnwnnnnnw", _
                "nnwnnnnnnnnnn", TELEPEN_STOP_1, "nnnnnwnnnnnw", _
                "wnnnnnnnnnnnn", "nnnwnnnnnnnw", "nwnnnnnnnnnw", _
                "nnnnnnnnnnnnnnn"}
                ' Also 128 entries, in step with setTELEPEN. Positions 0 to 16 hold ChrW(0) to
                ' ChrW(16). Positions 17 to 26 hold "0X" to "9X", so a digit d sits at 17 + d; for
                ' example "5X" is at 22. Positions 27 to 126 hold "00" to "99", so a pair n sits
                ' at 27 + n; for example "42" is at 69. Position 127 holds ChrW(127).
                Me.setCompressedTELEPEN = New String() _
                {Char.ToString(ChrW(0)), Char.ToString(ChrW(1)), Char.ToString(ChrW(2)), _
                 Char.ToString(ChrW(3)), Char.ToString(ChrW(4)), Char.ToString(ChrW(5)), _
                 Char.ToString(ChrW(6)), Char.ToString(ChrW(7)), Char.ToString(ChrW(8)), _
                 Char.ToString(ChrW(9)), Char.ToString(ChrW(10)), Char.ToString(ChrW(11)), _
                 Char.ToString(ChrW(12)), Char.ToString(ChrW(13)), Char.ToString(ChrW(14)), _
                 Char.ToString(ChrW(15)), Char.ToString(ChrW(16)), "0X", "1X", "2X", "3X", _
                 "4X", "5X", "6X", "7X", "8X", "9X", "00", "01", "02", "03", "04", "05", _
                 "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", _
                 "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", _
                 "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", _
                 "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", _
                 "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", _
                 "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", _
                 "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", _
                 "90", "91", "92", "93", "94", "95", "96", "97", "98", "99", Char.ToString(ChrW(127))}

        End Select

    End Sub
End Class
End Namespace
