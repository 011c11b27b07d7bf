/*
 * Supplies a skin's name and its lowercase, dot-ended form as a two-element string array.
 */
namespace DevExpress.UserSkins {
    public class DrabeVia {
        public DrabeVia() {
        }
        public string[] SkinInfo1 {
            get {
                // Built fresh on every read, so a caller's changes never reach later reads.
                string[] skinInfo = new string[2];
                skinInfo[0] = "DrabeVia";
                skinInfo[1] = "drabevia.";
                return skinInfo;
            }
        }
    }
}
