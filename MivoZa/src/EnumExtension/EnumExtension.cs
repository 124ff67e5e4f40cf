/*
 * Lets enum fields carry display text through the EnumText attribute and turns an enum value into
 * that text. GetText tries four things in order: a shared cache, a defined single value, a Flags
 * combination (the texts of its set members joined with commas), and finally the value's ToString.
 * All of this work, the inner lambda included, runs under one lock on the cache.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic.CompilerServices;

namespace MivoZa.EnumExtension
{
    /// <summary>
    /// Only fields can carry this attribute, and enum members are fields. GetText reads the first
    /// EnumText it finds.
    /// </summary>
    [AttributeUsage(AttributeTargets.Field)]
    public class EnumText : Attribute
    {
        private string _Text;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="text"></param>
        public EnumText(string text)
        {
            Text = text;
        }

        public string Text
        {
            get { return _Text; }
            set { _Text = value; }
        }
    }

    [StandardModule]
    public sealed class EnumExtension
    {
        /// <summary>
        /// Enumのテキストの辞書
        /// パフォーマンス向上のため、一度参照したテキストをキャッシュ保持しておく
        /// </summary>
        /// <remarks></remarks>
        static Dictionary<Enum, string> _textCache = new Dictionary<Enum, string>();

        /// <summary>
        /// enum定義に記述された内容を返す
        /// </summary>
        /// <param name="instance">通常使う列挙型の値型であれば、Visual Basicでも明示的に型指定を行なう必要はない</param>
        /// <returns>指定した列挙子に定義されたテキスト</returns>
        /// <remarks></remarks>
        public static string GetText(Enum instance)
        {
            // The cache is one static Dictionary shared by all callers, and Dictionary does not
            // support concurrent writers, so every read and Add on it happens inside this lock.
            lock (_textCache)
            {
                // 過去に参照したことのあるテキストであればテキストキャッシュを返す(パフォーマンス向上)
                if (_textCache.ContainsKey(instance))
                {
                    return _textCache[instance];
                }

                // 列挙型Typeオブジェクトを取得
                var enumType = instance.GetType();
                Func<Enum, string> getEnumText = (Enum enumElement) =>
                                                 {
                                                     if (_textCache.ContainsKey(enumElement))
                                                     {
                                                         // テキストキャッシュがあったら、それを返す(パフォーマンス向上)
                                                         return _textCache[enumElement];
                                                     }
                                                     else
                                                     {
                                                         // 属性取得
                                                         var customAttributes = enumType.GetField(enumElement.ToString()).GetCustomAttributes(typeof(EnumText), true);
                                                         // 属性なしなら、Enum名称を返す
                                                         if (customAttributes.Length == 0)
                                                         {
                                                             // Members without the attribute are never added to
                                                             // the cache, so every call for them repeats the
                                                             // reflection lookup.
                                                             return enumElement.ToString();
                                                         }
                                                         else
                                                         {
                                                             // テキスト属性の値を返す
                                                             // 取得した属性内容をテキストキャッシュに登録しておく(パフォーマンス向上)
                                                             var text = (customAttributes[0] as EnumText).Text;
                                                             // This Add cannot meet a duplicate key, because the
                                                             // key was checked just above while the lock was
                                                             // held.
                                                             _textCache.Add(enumElement, text);

                                                             return text;
                                                         }
                                                     }
                                                 };


                //列挙体が定義済みの値 か？ 以下のような単一値の場合
                //  Text.HorizontalAlignment.Right
                if (Enum.IsDefined(enumType, instance))
                {
                    return getEnumText(instance);
                }

                // 列挙体の値=論理和 でFlags属性を持つenum か？
                //  Visible = True + Enable = True + SoundPlay = True
                if (enumType.GetCustomAttributes(typeof(FlagsAttribute), true).Length > 0)
                {
                    // 入力値のビット数
                    var valueBitCount = System.Convert.ToInt64(instance);

                    // 各ビットが指す値の合計 が 入力値 と合致するか確認
                    //  1 + 2 + 4 = 7  <----入力値----> 7
                    var enumElements = Enum.GetValues(enumType).Cast<Enum>().Where(value => (valueBitCount & System.Convert.ToInt64(value)) != 0).Select(value => value);
                    // Example with members A=1, B=2 and C=4: the value 5 selects A and C, their
                    // sum 5 matches, and their texts are joined. The value 8 selects nothing, and
                    // 0 is not 8, so ToString is returned. If a member AB=3 also exists, 5 selects
                    // A, AB and C, which sum to 8, so it also falls back to ToString. A
                    // zero-valued member is never selected.
                    if (enumElements.Sum(enumElement => System.Convert.ToInt64(enumElement)) != valueBitCount)
                    {
                        // 合致しなかったら、enum値をそのままテキストにして返す
                        return instance.ToString();
                    }

                    //テキスト属性を使って、配列に分割されている各テキストを結合し、返す
                    var text = string.Join(", ", enumElements.Select(getEnumText).ToArray());

                    // 取得した属性内容をテキストキャッシュに登録しておく(パフォーマンス向上)
                    if (_textCache.ContainsKey(instance) == false)
                    {
                        // The joined text is cached under the combined value, so the next call
                        // with that value returns at the first cache check.
                        _textCache.Add(instance, text);
                    }
                    return text;
                }

                // 合致しなかったら、enum値をそのままテキストにして返す
                return instance.ToString();
            }
        }
    }
}
