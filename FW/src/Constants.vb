''' <summary>
''' Constant Definitions
''' </summary>
''' <remarks>Some constant definitions are inappropriate for enumerations and classes, and so are constants; these
''' constants are stormed within the class as well, for versatility.</remarks>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Constants")>
Public NotInheritable Class Constants

    ''' <summary>
    ''' Unicode Character constants.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Constants.Unicode")>
    Public NotInheritable Class [Unicode]

        ''' <summary>
        ''' The shrug symbol as textual emotion in forms of communication.
        ''' </summary>
        Public Const SHRUG As String = "¯\_(ツ)_/¯"

        ''' <summary>
        ''' Each constant here is a single UTF-16 code unit, which a Char constant requires. A glyph
        ''' outside the Basic Multilingual Plane would need a String constant, as SHRUG uses for its
        ''' multi-character text.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Constants.Unicode.BulletPoints")>
        Public NotInheritable Class BulletPoints

            ''' <summary>
            ''' Standard bullet point
            ''' </summary>
            Public Const BLACK_CIRCLE As Char = "•"c
            ''' <summary>
            ''' Small, black bullet point.
            ''' </summary>
            Public Const BLACK_MEDIUM_CIRCLE As Char = "⚫"c
            ''' <summary>
            ''' Large, black bullet point.
            ''' </summary>
            Public Const BLACK_LARGE_CIRCLE As Char = "⬤"c
        End Class

        ''' <summary>
        ''' Arrow and pointer glyphs. Most of them come in up/down or left/right pairs that share a
        ''' style, so a caller can pick the pair by the shared prefix and then the direction by the
        ''' suffix.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Constants.Unicode.Symbols")>
        Public NotInheritable Class Symbols

            Public Const RECYCLING_THIN As Char = "♺"c
            Public Const RECYCLING As Char = "♲"c
            Public Const INFORMATION_SOURCE As Char = "ℹ"c
            Public Const INFORMATION_CIRCLE As Char = "ⓘ"c
            Public Const WARNING As Char = "⚠"c
            ''' <summary>
            ''' The brackets are needed because Error is a Visual Basic keyword. Callers can still
            ''' write Symbols.ERROR.
            ''' </summary>
            Public Const [ERROR] As Char = "❌"c
            ''' <summary>
            ''' Pairs with ARROW_DOWN. Toggling between the two in a sort or expand indicator keeps
            ''' the glyph style consistent.
            ''' </summary>
            Public Const ARROW_UP As Char = "⯅"c
            Public Const ARROW_DOWN As Char = "⯆"c
            ''' <summary>
            ''' A heavier-looking alternative to ARROW_UP and ARROW_DOWN for the same up/down use.
            ''' </summary>
            Public Const ARROW_THICK_UP As Char = "▲"c
            Public Const ARROW_THICK_DOWN As Char = "▼"c
            Public Const ARROW_HEAD_LIGHTED_UP As Char = "⮙"c
            Public Const ARROW_HEAD_LIGHTED_DOWN As Char = "⮛"c
            Public Const ARROW_HEAD_BLACK_UP As Char = "⮝"c
            Public Const ARROW_HEAD_BLACK_DOWN As Char = "⮟"c
            ''' <summary>
            ''' Only a right-pointing variant exists in this plain style.
            ''' </summary>
            Public Const ARROW_RIGHT As Char = "→"c
            Public Const ARROW_WHITE_LEFT As Char = "⇦"c
            Public Const ARROW_WHITE_RIGHT As Char = "⇨"c
            Public Const ARROW_WHITE_UP As Char = "⇧"c
            Public Const ARROW_WHITE_DOWN As Char = "⇩"c
            Public Const ARROW_BLACK_LEFT As Char = "⬅"c
            Public Const ARROW_TRIANGLEHEAD_LEFT As Char = "⭠"c
            Public Const ARROW_TRIANGLEHEAD_RIGHT As Char = "⭢"c
            Public Const ARROW_TRIANGLEHEAD_UP As Char = "⭡"c
            Public Const ARROW_TRIANGLEHEAD_DOWN As Char = "⭣"c
            Public Const POINTER_WHITE_LEFT As Char = "◅"c
            Public Const POINTER_WHITE_RIGHT As Char = "▻"c
        End Class

        ''' <summary>
        ''' The nested classes from here down group single symbols by theme. Each group holds only
        ''' Const Chars, so they can be used in Select Case and attribute arguments.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Constants.Unicode.Science")>
        Public NotInheritable Class Science

            Public Const HIGH_VOLTAGE As Char = "⚡"c
            Public Const ATOM As Char = "⚛"c
        End Class


        <System.Xml.Serialization.XmlType("VellaZa.Framework.Constants.Unicode.Tools")>
        Public NotInheritable Class Tools

            Public Const HAMMER_AND_PICK As Char = "⚒"c
        End Class
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Constants.Unicode.Weapons")>
        Public NotInheritable Class Weapons

            Public Const CROSSED_SWORDS As Char = "⚔"c
        End Class
        ''' <summary>
        ''' The XmlType name given here is the one used in XML serialization, whatever the class is
        ''' named.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Constants.Unicode.Accessbility")>
        Public NotInheritable Class Accessibility

            Public Const WHEELCHAIR As Char = "♿"c
        End Class

        ''' <summary>
        ''' Miscellaneous glyphs. The card suits come in filled and white (outline) forms, and the
        ''' suffix _WHITE marks the outline form of each suit.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Constants.Unicode.Other")>
        Public NotInheritable Class Other

            Public Const GEAR As Char = "⚙"c
            Public Const SUIT_CLUB_WHITE As Char = "♧"c
            Public Const SUIT_CLUB As Char = "♣"c
            Public Const SUIT_DIAMOND_WHITE As Char = "♢"c
            Public Const SUIT_DIAMOND As Char = "♦"c
            ''' <summary>
            ''' The filled and white heart forms are declared in the opposite order from the other
            ''' suits. Look up these constants by name, not by their position in the list.
            ''' </summary>
            Public Const SUIT_HEART As Char = "♥"c
            Public Const SUIT_HEART_WHITE As Char = "♡"c
            Public Const SUIT_SPADE_WHITE As Char = "♤"c
            Public Const SUIT_SPADE As Char = "♠"c
        End Class
    End Class
End Class
