' Maps the four duration-type strings used in the activity service's XML to enum members, so
' XmlSerializer reads and writes the spaced text, such as "Fixed Units", instead of the member
' names.
Option Strict Off
Option Explicit On

Namespace Primavera.WS.Activity

    ''' <summary>
    ''' Any text other than the four XmlEnum strings makes deserialization throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")> _
    Public Enum ActivityDurationType

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Fixed Units/Time")> _
        FixedUnitsTime

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Fixed Duration and Units/Time")> _
        FixedDurationandUnitsTime

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Fixed Units")> _
        FixedUnits

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Fixed Duration and Units")> _
        FixedDurationandUnits
    End Enum

End Namespace
