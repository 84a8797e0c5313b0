namespace Niem.fbi.v20
{
	using System.Xml.Serialization;


	/// <summary>
	/// <para>A data type for a code indicating the State, local, or tribal agency (LSTA) that currently controls the record.</para>
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
	[System.SerializableAttribute()]
	[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="LSTACodeSimpleType")]
	[System.Xml.Serialization.XmlRootAttribute("LSTACodeSimpleType", Namespace="http://niem.gov/niem/fbi/2.0", IsNullable=false)]
	public enum LSTACodeSimpleType
	{
		
		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("AB")]
		AB,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("AK")]
		AK,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("AL")]
		AL,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("AR")]
		AR,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("AZ")]
		AZ,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("BC")]
		BC,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("CA")]
		CA,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("CD")]
		CD,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("CO")]
		CO,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("CT")]
		CT,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("DC")]
		DC,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("DE")]
		DE,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("EN")]
		EN,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("FL")]
		FL,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("GA")]
		GA,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("GM")]
		GM,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("HI")]
		HI,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("IA")]
		IA,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("IC")]
		IC,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("ID")]
		ID,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("IL")]
		IL,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("IN")]
		IN,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("IT")]
		IT,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("KS")]
		KS,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("KY")]
		KY,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("LA")]
		LA,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("MA")]
		MA,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("MB")]
		MB,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("MD")]
		MD,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("ME")]
		ME,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("MI")]
		MI,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("MN")]
		MN,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("MO")]
		MO,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("MS")]
		MS,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("MT")]
		MT,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("MX")]
		MX,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NB")]
		NB,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NC")]
		NC,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("ND")]
		ND,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NF")]
		NF,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NH")]
		NH,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NJ")]
		NJ,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NK")]
		NK,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NM")]
		NM,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NS")]
		NS,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NT")]
		NT,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NV")]
		NV,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("NY")]
		NY,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("OH")]
		OH,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("OK")]
		OK,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("ON")]
		ON,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("OR")]
		OR,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("PA")]
		PA,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("PE")]
		PE,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("PQ")]
		PQ,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("PR")]
		PR,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("RI")]
		RI,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("SC")]
		SC,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("SD")]
		SD,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("SN")]
		SN,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("TN")]
		TN,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("TX")]
		TX,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("US")]
		US,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("UT")]
		UT,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("VA")]
		VA,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("VI")]
		VI,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("VT")]
		VT,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("WA")]
		WA,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("WI")]
		WI,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("WV")]
		WV,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("WY")]
		WY,

		/// <remarks/>
		[System.Xml.Serialization.XmlEnumAttribute("YT")]
		YT,
	}
}
