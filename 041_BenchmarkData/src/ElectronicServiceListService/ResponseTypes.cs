// The response types of the five e-service-list operations that the generated proxy files name but do not
// declare. The suite reads nothing from these replies beyond the common BaseResponseType.
namespace Benchmark.Data.ElectronicServiceListService {

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class RemovalRequestReceivedResponseType : BaseResponseType {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class RemoveEmailAddressFromBouncedListResponseType : BaseResponseType {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class UpdateElectronicServiceListCaseResponseType : BaseResponseType {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class UpdateNEFFailureResponseType : BaseResponseType {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class UpdateServiceListsResponseType : BaseResponseType {
    }

}
