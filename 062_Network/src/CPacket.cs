/*
 * Holds one protocol message: a command, a type, a level, an optional target Receiver, and named
 * string fields whose keys are stored in uppercase.
 */
using System;
using System.Collections.Generic;

namespace Network
{
    public class CPacket
    {
        public enum CPacketType
        {
            Log,
            Event,
            Command,
            Text
        }

        public CPacketType PacketType;
        public string Cmd = "";
        public int Level = 0;
        public object Receiver = null;
        public Dictionary<string, string> Fields = new Dictionary<string, string>();

        public CPacket()
        {
            
        }

        public CPacket(string command, CPacketType packetType)
        {
            Cmd = command;
            PacketType = packetType;
        }

        public void AddField(string field, string value)
        {
            Fields.Add(field.ToUpper(), value);
        }

        public void RemoveField(string field)
        {
            Fields.Remove(field);
        }

        public bool GetValueAsInteger(string fieldName, out int num)
        {
            // The indexer throws KeyNotFoundException for a missing name. AddField stored the keys
            // in uppercase, so callers must pass the uppercase name. A non-numeric value returns
            // false and sets num to 0.
            var st = Fields[fieldName];
            return int.TryParse(st, out num);
        }
    }
}
