/*
 * Truncates a model's string properties to the length set by their
 * BaseModel.StringLengthAttribute, reporting each cut through an optional callback.
 */
using SolveTia.Models;
using System;
using System.Reflection;

namespace SolveTia.Controllers
{
    public class TrimObject
    {
        public static void Trim<T>(T model, Action<string> Callback)
        {
            // Reads the public properties of the runtime type; model must not be null because
            // GetType is called on it.
            PropertyInfo[] properties = model.GetType().GetProperties();
            foreach (PropertyInfo info in properties)
            {
                foreach (var attrib in info.GetCustomAttributes(true))
                {
                    // Exact type comparison, so attributes derived from StringLengthAttribute are
                    // not matched.
                    if (attrib.GetType() == typeof(BaseModel.StringLengthAttribute))
                    {
                        BaseModel.StringLengthAttribute one = attrib as BaseModel.StringLengthAttribute;
                        string value = info.GetValue(model, null) as string;

                        // Null, empty or short values stay as they are; Length 5 turns "abcdefg"
                        // into "abcde" and sends one message.
                        if ((!string.IsNullOrEmpty(value)) && (value.Length > one.Length))
                        {
                            string mess = "Trimmed property " + info.Name + " to " + one.Length.ToString() + " characters";

                            value = value.Substring(0, one.Length);
                            info.SetValue(model, value, null);

                            if (Callback != null)
                                Callback(mess);

                        }
                    }
                }
            }

        }
    }
}
