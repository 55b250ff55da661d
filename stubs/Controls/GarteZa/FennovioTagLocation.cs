// Stand-in for the GarteZa OCX's FennovioTagLocation class (CLSID BC9A7430-9DCD-46E0-AB1C-64D696AFE099), which
// can't be had here: one format tag found in a text, [name attributes]value[/name]. Positions count from 0;
// NewEndPosOfValueBetweenTags is where the value ends once this tag is taken out.
using System.Text.RegularExpressions;
using Microsoft.VisualBasic;

namespace GarteZaStandIn
{
    public class FennovioTagLocation : GarteZa._FennovioTagLocation
    {
        private static readonly string[] Tags = { "b", "bold", "i", "italic", "u", "underline", "strike", "black", "blue",
            "green", "red", "white", "yellow", "code", "font", "bgcolor" };

        private int beginTagPos, beginTagClosingCharPos, endTagPos, newEndPosOfValueBetweenTags, lengthOfBeginTag, lengthOfEndTag;
        private string valueBetweenTags = "", rawAttributes = "";

        public string Name { get; private set; }

        // The first tag at or after start whose closing tag follows it, or null.
        public static FennovioTagLocation Find(string text, int start)
        {
            for (int open = text.IndexOf('[', start); open >= 0; open = text.IndexOf('[', open + 1))
            {
                int close = text.IndexOf(']', open);
                if (close < 0)
                    return null;
                string inside = text.Substring(open + 1, close - open - 1);
                int space = inside.IndexOf(' ');
                string name = space < 0 ? inside : inside.Substring(0, space);
                int end = text.IndexOf("[/" + name + "]", close + 1, System.StringComparison.Ordinal);
                if (System.Array.IndexOf(Tags, name) < 0 || end < 0)
                    continue;
                return new FennovioTagLocation
                {
                    Name = name, beginTagPos = open, beginTagClosingCharPos = close, endTagPos = end,
                    valueBetweenTags = text.Substring(close + 1, end - close - 1), newEndPosOfValueBetweenTags = open + end - close - 1,
                    rawAttributes = space < 0 ? "" : inside.Substring(space + 1).Trim(),
                    lengthOfBeginTag = close - open + 1, lengthOfEndTag = name.Length + 3
                };
            }
            return null;
        }

        public int get_BeginTagPos() { return beginTagPos; }

        public void set_BeginTagPos(ref int p0) { beginTagPos = p0; }

        public int get_BeginTagClosingCharPos() { return beginTagClosingCharPos; }

        public void set_BeginTagClosingCharPos(ref int p0) { beginTagClosingCharPos = p0; }

        public int get_EndTagPos() { return endTagPos; }

        public void set_EndTagPos(ref int p0) { endTagPos = p0; }

        public int get_NewEndPosOfValueBetweenTags() { return newEndPosOfValueBetweenTags; }

        public void set_NewEndPosOfValueBetweenTags(ref int p0) { newEndPosOfValueBetweenTags = p0; }

        public string get_ValueBetweenTags() { return valueBetweenTags; }

        public void set_ValueBetweenTags(ref string p0) { valueBetweenTags = p0; }

        public string get_RawAttributes() { return rawAttributes; }

        public void set_RawAttributes(ref string p0) { rawAttributes = p0; }

        public int get_LengthOfBeginTag() { return lengthOfBeginTag; }

        public void set_LengthOfBeginTag(ref int p0) { lengthOfBeginTag = p0; }

        public int get_LengthOfEndTag() { return lengthOfEndTag; }

        public void set_LengthOfEndTag(ref int p0) { lengthOfEndTag = p0; }

        // The name=value pairs of the raw attributes (values may be quoted), keyed by name.
        public Collection GetAttributes()
        {
            Collection attributes = new Collection();
            foreach (Match match in Regex.Matches(rawAttributes, "(\\w+)\\s*=\\s*(?:\"([^\"]*)\"|(\\S+))"))
            {
                string name = match.Groups[1].Value.ToLowerInvariant();
                string value = match.Groups[2].Success ? match.Groups[2].Value : match.Groups[3].Value;
                FennovioTagAttribute attribute = new FennovioTagAttribute();
                attribute.set_AttributeName(ref name);
                attribute.set_AttributeValue(ref value);
                attributes.Add(attribute, name);
            }
            return attributes;
        }
    }
}
