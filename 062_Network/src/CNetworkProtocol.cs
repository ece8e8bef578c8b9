/*
 * Turns packets into single text lines and back. EncodePacket writes the command, then " : ", then
 * NAME = value pairs joined by " , ", and ends the line with CR LF. It escapes commas, equals
 * signs, CR and LF by doubling them, and DecodePacket undoes the doubling. For Cmd MOVE with
 * fields X=1 and Y=2, the line is "MOVE : X = 1 , Y = 2" followed by CR LF.
 */
using System.Collections.Generic;

namespace Network
{
    public class CNetworkProtocol
    {
        public static bool DecodePacket(string st, ref CPacket myPacket)
        {
            // Strings of two characters or fewer are rejected, so a bare CR LF returns false;
            // otherwise a trailing CR LF is stripped.
            if (st.Length > 2)
            {
                if (st[st.Length - 2] == '\r' && st[st.Length - 1] == '\n')
                    st = st.Remove(st.Length - 2, 2);
            }
            else
            {
                return false;
            }

            string fieldName, fieldValue;

            var i = st.IndexOf(':');

            // The fields are cleared before parsing, so a reused packet holds only what this line
            // carries.
            myPacket.Fields.Clear();
            // With no colon, or a colon at position 0, the whole text becomes the command; "PING"
            // decodes to Cmd PING with no fields.
            if (i <= 0)
            {
                myPacket.Cmd = st;
                return true;
            }

            myPacket.Cmd = st.Substring(0, i).Trim();
            st = st.Remove(0, i + 1);
            while (st != "") //parse fields
            {
                i = st.IndexOf(" = ");
                // A pair needs at least one character before " = ". Otherwise the method returns
                // false and leaves in the packet the fields read so far.
                if (i > 0)
                {
                    fieldName = st.Substring(0, i).Trim();
                    st = st.Remove(0, i + 3);


                    i = st.IndexOf(" , ");
                    if (i == -1)
                    {
                        fieldValue = st;
                        st = "";
                    }
                    else
                    {
                        fieldValue = st.Substring(0, i).Trim();
                        st = st.Remove(0, i + 3);
                    }

                    fieldName = (fieldName.Replace(",,", ",")).Replace("==", "=");
                    fieldName = (fieldName.Replace('\r'.ToString() + '\r'.ToString(), '\r'.ToString()));
                    fieldName = (fieldName.Replace('\n'.ToString() + '\n'.ToString(), '\n'.ToString()));
                    // A value that is blank after trimming is left as it is, just as EncodePacket
                    // leaves it.
                    if (fieldValue.Trim() != "")

                    {
                        fieldValue = (fieldValue.Replace(",,", ",")).Replace("==", "=");
                        fieldValue = (fieldValue.Replace('\r'.ToString() + '\r'.ToString(), '\r'.ToString()));
                        fieldValue = (fieldValue.Replace('\n'.ToString() + '\n'.ToString(), '\n'.ToString()));
                    }

                    // Names are stored trimmed and in uppercase. A repeated name makes
                    // Dictionary.Add throw ArgumentException.
                    myPacket.AddField(fieldName.ToUpper().Trim(), fieldValue);
                }
                else
                {
                    return false;
                }
            }

            return true;
        }

        public static string EncodePacket(CPacket packet)
        {
            var st = packet.Cmd + " : ";

            foreach (var fi in packet.Fields)
            {
                string fieldName = (fi.Key);


                fieldName = fieldName.Replace(",", ",,");
                fieldName = fieldName.Replace("=", "==");
                fieldName = (fieldName.Replace('\r'.ToString(), '\r'.ToString() + '\r'.ToString()));
                fieldName = (fieldName.Replace('\n'.ToString(), '\n'.ToString() + '\n'.ToString()));

                string fieldValue = (fi.Value);
                if (fieldValue.Trim() != "")
                {
                    fieldValue = fieldValue.Replace(",", ",,");
                    fieldValue = fieldValue.Replace("=", "==");
                    fieldValue = (fieldValue.Replace('\r'.ToString(), '\r'.ToString() + '\r'.ToString()));
                    fieldValue = (fieldValue.Replace('\n'.ToString(), '\n'.ToString() + '\n'.ToString()));
                }

                st = st + fieldName + " = " + fieldValue;
                st += " , ";
            }

            // Removes the final " , ", or, when there are no fields, the " : " after the command.
            // An empty packet therefore encodes as its command plus CR LF.
            st = st.Remove(st.Length - 3, 3);

            st += "\r\n";


            return st;
        }
    }
}
