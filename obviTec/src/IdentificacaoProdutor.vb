' Binds an ide root element in the declared namespace to cUF and serie string fields for
' XmlSerializer; fields left Nothing are omitted when serialized.
Imports System.Xml
Imports System.Xml.Serialization

<Global.System.SerializableAttribute(), Global.System.Xml.Serialization.XmlRootAttribute("ide", IsNullable:=False, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
Public Class IdentificacaoProdutor

    <Global.System.Xml.Serialization.XmlElementAttribute(ElementName:="cUF")> _
    Public cUF As String = Nothing

    <Global.System.Xml.Serialization.XmlElementAttribute(ElementName:="serie")> _
    Public serie As String = Nothing

End Class
