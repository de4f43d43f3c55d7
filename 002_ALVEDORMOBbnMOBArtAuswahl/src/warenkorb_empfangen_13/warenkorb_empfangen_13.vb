' Defines enumerations that XmlSerializer uses to map XML text values to members by name, all
' bound to one XML namespace, for error codes, units, raw materials and delivery-date choices.
Option Strict Off
Option Explicit On

Namespace warenkorb_empfangen_13
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
	Public Enum CodelisteFehlercode
		
		''' <summary>
		''' XmlEnumAttribute maps the XML text 1 to Item1, because a member name cannot start with a
		''' digit.
		''' </summary>
		<System.Xml.Serialization.XmlEnumAttribute("1")>  _
		Item1
	End Enum
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
	Public Enum CodelisteMengeneinheit
		
		CMQ
		
		CMK
		
		CMT
		
		DZN
		
		GRM
		
		HLT
		
		KGM
		
		KTM
		
		LTR
		
		MMT
		
		MTK
		
		MTQ
		
		MTR
		
		PCE
		
		PR
		
		''' <summary>
		''' The brackets escape the Visual Basic keyword Set, while the XML text stays SET.
		''' </summary>
		[SET]
		
		TNE
	End Enum
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
	Public Enum CodelisteRohstoffe
		
		AL
		
		PB
		
		CR
		
		AU
		
		CD
		
		CU
		
		MG
		
		NI
		
		PL
		
		AG
		
		W
		
		ZN
		
		SN
	End Enum
	
	''' <summary>
	''' IncludeInSchema false keeps this enum out of any XML schema exported from these types.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/", IncludeInSchema:=false)>  _
	Public Enum ItemsChoiceType
		
		DeliveryDate
		
		DeliveryWeek
		
		DeliveryYear
	End Enum
	
End Namespace
