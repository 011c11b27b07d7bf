/*
 * Supplies a fixed pair of strings through a read-only property.
 */
namespace DevExpress.UserSkins {
    public class ZendeNix {
        public ZendeNix() {
        }
        public string[] SkinInfo1 {
            get {
                // Each read builds a new array, so caller edits never persist.
                return new string[2] { "ZendeNix", "zendenix." };
            }
        }
    }
}
