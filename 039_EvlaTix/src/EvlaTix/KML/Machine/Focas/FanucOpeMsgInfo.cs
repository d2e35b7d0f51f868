/*
 * Holds an operator message with its number, type and length, checks whether it is usable, and
 * formats it as text.
 */
namespace EvlaTix.KML.Machine.Focas {
    using Ralvero.Common.Data;

    class FanucOpeMsgInfo {
        public int DataNo { get; set; }
        public int Type { get; set; }
        public int CharLength { get; set; }
        public string Msg { get; set; }

        public string ToStr() {
            return $"DataNo={DataNo} Type={Type} Length={CharLength} Msg={Msg}";
        }
        /// <summary>
        /// Valid only when DataNo is zero or above and Msg is non-empty both as stored and after
        /// DeleteNullBack.
        /// </summary>
        public bool IsValidOpeMsg() {
            if (DataNo <= -1) return false;
            if (Msg.IsNullOrEmpty()) return false;
            if (Msg.DeleteNullBack().IsNullOrEmpty()) return false;
            return true;
        }
        /// <summary>
        /// Unlike ToStr, leaves out CharLength and prints Msg without a label.
        /// </summary>
        public string ToAlmMsg() {
            return $"DataNo={DataNo} Type={Type} {Msg}";
        }
    }
}
