/*
 * Splits one line of delimited text into fields, one per ReadField call, with HasMoreFields
 * reporting whether any remain. A shared cursor tracks progress between calls. Double quotes and
 * backslash escapes keep delimiters inside a field.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace CsvParsing
{
    public class CsvReader
    {
        private System.Text.StringBuilder builder = new System.Text.StringBuilder();

        private string line;

        /// <summary>
        /// Minus one means nothing has been read yet, so even an empty line yields one empty field.
        /// </summary>
        private int position = -1;

        private char delimiter;

        public CsvReader(string line) : this(line, ',')
        {
        }

        public CsvReader(string line, char delimiter)
        {
            this.line = line;
            position = -1;
            this.delimiter = delimiter;
        }

        public bool HasMoreFields()
        {
            return (position != line.Length);
        }

        public string ReadField()
        {
            if (position == line.Length)
            {
                return null;
            }
            int i = position + 1;
            bool quotes = false;
            bool escaped = false;
            builder.Remove(0, builder.Length);
            for (; i != line.Length; ++i)
            {
                char c = line[i];
                if (c == '"')
                {
                    if (!escaped)
                    {
                        // The quote character itself is dropped; while inside quotes, delimiters
                        // and backslashes are kept as literal text.
                        quotes = !quotes;
                    }
                    else
                    {
                        builder.Append(c);
                    }
                    escaped = false;
                    continue;
                }
                if (escaped || quotes)
                {
                    builder.Append(c);
                    escaped = false;
                    continue;
                }
                if (c == '\\')
                {
                    // Outside quotes, the next character is taken literally, so a\,b reads as one
                    // field "a,b".
                    escaped = true;
                }
                else if (c == delimiter)
                {
                    break;
                }
                else
                {
                    builder.Append(c);
                }
            }
            // For "a,b", the first call stops at the comma, index 1, so the next call resumes at
            // index 2.
            position = i;
            // Trimming also removes spaces that were inside quotes at a field's edges.
            return builder.ToString().Trim();
        }
    }
}
