// Stand-in for the GarteZa OCX's FennovioTagAttribute class (CLSID 589755C9-10CD-4F00-8229-4CEC6E89D0CC), which
// can't be had here: one name="value" pair from a format tag, as in [font face="Courier New" size="10"].
namespace GarteZaStandIn
{
    public class FennovioTagAttribute : GarteZa._FennovioTagAttribute
    {
        private string name = "";
        private string value = "";

        public string get_AttributeName() { return name; }

        public void set_AttributeName(ref string p0) { name = p0; }

        public string get_AttributeValue() { return value; }

        public void set_AttributeValue(ref string p0) { value = p0; }
    }
}
