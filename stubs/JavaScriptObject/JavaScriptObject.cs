// Stand-in for the old Json.NET (1.x-3.x) types that today's Newtonsoft.Json lacks: JavaScriptObject (a JSON object
// as a dictionary), JavaScriptArray (a JSON array as a list) and JavaScriptConvert (SerializeObject / DeserializeObject).
// They work with the real Newtonsoft.Json: both serialize as the object / array they hold, and JSON read into them, or
// read with JavaScriptConvert.DeserializeObject without a type, gives JavaScriptObject / JavaScriptArray all the way
// down, as the old API did.
using System;
using System.Collections.Generic;
using System.IO;

namespace Newtonsoft.Json
{
    [JsonConverter(typeof(JavaScriptObjectConverter))]
    public class JavaScriptObject : Dictionary<string, object>
    {
    }

    [JsonConverter(typeof(JavaScriptObjectConverter))]
    public class JavaScriptArray : List<object>
    {
    }

    public static class JavaScriptConvert
    {
        public static string SerializeObject(object value)
        {
            return JsonConvert.SerializeObject(value);
        }

        /// <summary>JSON text to JavaScriptObject, JavaScriptArray or a plain value (strings stay strings).</summary>
        public static object DeserializeObject(string value)
        {
            using (var reader = new JsonTextReader(new StringReader(value)) { DateParseHandling = DateParseHandling.None })
            {
                if (!reader.Read()) return null;
                return JavaScriptObjectConverter.ReadValue(reader);
            }
        }

        public static object DeserializeObject(string value, Type type)
        {
            return JsonConvert.DeserializeObject(value, type);
        }
    }

    /// <summary>Reads JSON into JavaScriptObject / JavaScriptArray; writing is left to the serializer's own dictionary and list handling.</summary>
    public class JavaScriptObjectConverter : JsonConverter
    {
        public override bool CanWrite => false;

        public override bool CanConvert(Type objectType)
        {
            return objectType == typeof(JavaScriptObject) || objectType == typeof(JavaScriptArray);
        }

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            object value = ReadValue(reader);
            if (value != null && !objectType.IsInstanceOfType(value))
                throw new JsonSerializationException("Expected " + (objectType == typeof(JavaScriptArray) ? "an array" : "an object") + " at " + reader.Path + ".");
            return value;
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            throw new NotSupportedException();
        }

        internal static object ReadValue(JsonReader reader)
        {
            while (reader.TokenType == JsonToken.Comment) if (!reader.Read()) return null;
            switch (reader.TokenType)
            {
                case JsonToken.StartObject:
                    var obj = new JavaScriptObject();
                    while (reader.Read() && reader.TokenType != JsonToken.EndObject)
                    {
                        if (reader.TokenType == JsonToken.Comment) continue;
                        string name = (string)reader.Value;
                        reader.Read();
                        obj[name] = ReadValue(reader);
                    }
                    return obj;
                case JsonToken.StartArray:
                    var array = new JavaScriptArray();
                    while (reader.Read() && reader.TokenType != JsonToken.EndArray)
                    {
                        if (reader.TokenType == JsonToken.Comment) continue;
                        array.Add(ReadValue(reader));
                    }
                    return array;
                case JsonToken.Null:
                case JsonToken.Undefined:
                    return null;
                default:
                    return reader.Value;
            }
        }
    }
}
